' Dialog for entering a general-ledger account string for each active entry of the lookup table
' tied to the controller's current level. The constructor captures the controller and its current
' level. On load, the grid headers and the parent-level labels are filled from that level, then
' loadGrid builds one clsExAccount per table row and keeps it in _arrAccounts. The OK button reads
' the edited cells back by each account's Index, saves every account and closes. Help opens from
' the button or F1.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmRxPD_GLDept_SetupFinal
    ''' <summary>
    ''' Copied from control.CurrentLevel at construction. It indexes ctrl.Level for the grid header
    ''' and the table choice, and limits how many parent-level label rows are shown.
    ''' </summary>
    Private level As Integer
    Private ctrl As Reports.GeneralLedgerReport2.GLController
    ''' <summary>
    ''' Each entry's Index equals its grid row number, and save depends on that match to read the
    ''' right cell.
    ''' </summary>
    Private _arrAccounts As ArrayList

    Friend Sub New(ByVal control As Reports.GeneralLedgerReport2.GLController, ByVal location As Point)
        MyBase.New()
        InitializeComponent()
        ctrl = control
        level = control.CurrentLevel
        ' Places the dialog 20 pixels below and 40 pixels right of the given point.
        Me.Top = location.Y + 20
        Me.Left = location.X + 40
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Grid Columns 
        grd.Column(0).Alignment = ContentAlignment.MiddleLeft
        grd.Column(0).Width = 200
        grd.Column(0).Text = getLevelName(ctrl.Level(level).Breakout)

        grd.Column(1).Alignment = ContentAlignment.MiddleLeft
        grd.Column(1).Width = 100
        grd.Column(1).Text = "Account"
        grd.ColumnCalc()

        lbl_Level0.Text = ctrl.ItemTitle
        lbl_Level0_Type.Text = ctrl.ItemType

        ' Fills label rows only for parent levels below the current one. At the first row that is
        ' not a parent, it hides that row and those after it, moves the grid up to that row's top
        ' and stops. Example: level 2 fills row 1 at i=1, then at i=2 hides rows 2 and 3 and sets
        ' grd.Top to lbl_Level2.Top.
        For i As Integer = 1 To CInt(level + 1)
            Select Case i
                Case 1
                    ' At or below level 1 there are no parent levels, so every label row is hidden
                    ' and the grid starts where row 1 would be.
                    If level > 1 Then
                        lbl_Level1_Type.Text = getLevelName(ctrl.Level(1).Breakout)
                        lbl_Level1.Text = ctrl.Level(1).Title
                    Else
                        lbl_Level3.Visible = False
                        lbl_Level3_Type.Visible = False
                        lbl_Level2.Visible = False
                        lbl_Level2_Type.Visible = False
                        lbl_Level1.Visible = False
                        lbl_Level1_Type.Visible = False
                        'Top of Grid
                        grd.Top = lbl_Level1.Top
                        Exit For
                    End If

                Case 2
                    If level > i Then
                        lbl_Level2_Type.Text = getLevelName(ctrl.Level(2).Breakout)
                        lbl_Level2.Text = ctrl.Level(2).Title
                    Else
                        lbl_Level3.Visible = False
                        lbl_Level3_Type.Visible = False
                        lbl_Level2.Visible = False
                        lbl_Level2_Type.Visible = False
                        'Top of Grid
                        grd.Top = lbl_Level2.Top
                        Exit For
                    End If

                Case 3
                    If level > i Then
                        lbl_Level3_Type.Text = getLevelName(ctrl.Level(3).Breakout)
                        lbl_Level3.Text = ctrl.Level(3).Title
                    Else
                        lbl_Level3.Visible = False
                        lbl_Level3_Type.Visible = False
                        'Top of Grid
                        grd.Top = lbl_Level3.Top
                        Exit For
                    End If
            End Select
        Next
        loadGrid()
    End Sub

#Region "Grid Methods"


    Private Sub loadGrid()
        Dim sTable As String = ""
        'clear data
        grd.Clear()

        'Grid Rows
        Select Case ctrl.Level(level).Breakout
            Case cEnum.Breakout.Department
                ' Each breakout type selects its own lookup table, and the grid rows come from
                ' that table.
                sTable = "aDp"
            Case cEnum.Breakout.JobCode
                sTable = "aJ1"
            Case cEnum.Breakout.JobClass
                sTable = "aJ2"
            Case cEnum.Breakout.JobCategory
                sTable = "aJ3"
        End Select
        ' Only rows with Status 1 are loaded, ordered by ListPosition, so the grid order follows
        ' ListPosition.
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM " & sTable & " WHERE Status = " & 1 & " ORDER BY ListPosition"
        Dim oDa As New OleDb.OleDbDataAdapter
        oDa.SelectCommand = Reports.AppState.Session.Co.Cmd
        Dim oTable As New DataTable

        oDa.Fill(oTable)
        _arrAccounts = New ArrayList
        Dim oRow As DataRow
        Dim oAcct As clsExAccount
        Dim iIndex As Integer = -1
        ' Any breakout that no level sets keeps the id 1.
        Dim iDepartmentId As Integer = 1
        Dim iJobCodeId As Integer = 1
        Dim iJobClassId As Integer = 1
        Dim iJobCategoryId As Integer = 1
        For Each oRow In oTable.Rows
            Dim x As Integer = 1
            ' Walks levels 1 to 4 and stores each level's Id in the slot for its breakout. A later
            ' level with the same breakout overwrites an earlier one. These values do not depend
            ' on oRow but are rebuilt for every row.
            Do While x <= 4
                Select Case ctrl.Level(x).Breakout
                    Case cEnum.Breakout.Department
                        iDepartmentId = ctrl.Level(x).Id
                    Case cEnum.Breakout.JobCode
                        iJobCodeId = ctrl.Level(x).Id
                    Case cEnum.Breakout.JobClass
                        iJobClassId = ctrl.Level(x).Id
                    Case cEnum.Breakout.JobCategory
                        iJobCategoryId = ctrl.Level(x).Id
                End Select
                x += 1
            Loop
            ' The current row's Id then replaces the slot for the breakout of ctrl.TopLevel, so
            ' that id is the only one that differs between rows.
            Select Case ctrl.Level(ctrl.TopLevel).Breakout
                Case cEnum.Breakout.Department
                    iDepartmentId = CInt(oRow.Item("Id"))
                Case cEnum.Breakout.JobCode
                    iJobCodeId = CInt(oRow.Item("Id"))
                Case cEnum.Breakout.JobClass
                    iJobClassId = CInt(oRow.Item("Id"))
                Case cEnum.Breakout.JobCategory
                    iJobCategoryId = CInt(oRow.Item("Id"))
            End Select
            oAcct = New clsExAccount(cEnum.ExIdentifier.Department, ctrl.Category, ctrl.ItemFamily, ctrl.IdItem, CStr(oRow.Item("Title")), iDepartmentId, iJobCodeId, iJobClassId, iJobCategoryId)
            iIndex += 1
            oAcct.Index = iIndex
            ' Grows the grid one row at a time so that row iIndex exists before its cells are
            ' written.
            grd.Rows = iIndex + 1
            grd.Row(iIndex).Cell(0).Text = oAcct.Title
            grd.Row(iIndex).Cell(1).Text = oAcct.Account
            ' Every account cell starts marked Changed.
            grd.Row(iIndex).Cell(1).EditStatus = cEnum.EditStatus.Changed
            _arrAccounts.Add(oAcct)
        Next
        Refresh()
    End Sub

    Private Function getLevelName(ByVal type As cEnum.Breakout) As String
        Select Case type
            Case cEnum.Breakout.Department
                Return "Department:"
            Case cEnum.Breakout.JobCode
                Return "Job Code:"
            Case cEnum.Breakout.JobClass
                Return "Job Class:"
            Case cEnum.Breakout.JobCategory
                Return "Job Category:"
            Case Else
                Return ""
        End Select
    End Function

#End Region

#Region "Save"
    Private Sub save(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim oAcct As clsExAccount
        Dim sAcct As String

        For Each oAcct In _arrAccounts
            ' The cell is found through the account's stored Index, trimmed and cut to 100
            ' characters, so a 120-character entry saves only its first 100.
            sAcct = grd.Row(oAcct.Index).Cell(1).Text.Trim
            If sAcct.Length > 100 Then
                sAcct = sAcct.Substring(0, 100)
            End If
            oAcct.Account = sAcct
            ' Every account is saved, whether or not its text was edited.
            oAcct.Save()
        Next

        Me.Close()

    End Sub
#End Region

#Region "Help"
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        help()
    End Sub

    Private Sub frm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops the default F1 handling, so only this topic opens.
        hlpevent.Handled = True
        help()
    End Sub

    Private Sub help()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpPD_GLDept_Setup")
    End Sub
#End Region

End Class
End Namespace
