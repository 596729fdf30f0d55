' Shows a dialog where the user enters an export account code for each active department or job
' entry at the ledger's current level, then saves those codes. On load it sets its title from the
' identifier and modifier and fills header labels for the levels above the current one, hiding any
' unused ones. It then calls LoadAccounts, which queries the table picked by the modifier and
' builds one clsExAccount per row. Each account takes its department and job ids from the GL
' levels and is shown in a grid row whose index it stores. OK reads each grid row back by that
' index, trims and caps the code, and saves the account.
Option Explicit On 
Option Strict On
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmExAccountSetupFinal_CaltaNor
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Copied from the controller's CurrentLevel; it decides how many header label rows stay
    ''' visible and which level's breakout names grid column 0.
    ''' </summary>
    Private gnLevel As Integer
    Private goGL As Reports.GeneralLedgerReport2.GLController
    ''' <summary>
    ''' Filled by LoadAccounts; each entry's Index is its grid row, which btnOK_Click uses to read
    ''' the edited account back.
    ''' </summary>
    Private goExAccounts As ArrayList
    Private geModifier As cEnum.ExModifier
    Private geIdentifier As cEnum.ExIdentifier

    Friend Sub New(ByVal eIdentifier As cEnum.ExIdentifier, ByVal oGL As Reports.GeneralLedgerReport2.GLController, ByVal oPoint As System.Drawing.Point, _
                   ByVal eModifier As cEnum.ExModifier)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        goGL = oGL

        gnLevel = oGL.CurrentLevel
        geModifier = eModifier
        geIdentifier = eIdentifier

        ' Offsets the form 40 pixels down and right of the point the caller passes in.
        Me.Top = oPoint.Y + 40
        Me.Left = oPoint.X + 40
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmExAccountsSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim s As String = ""

        Dim nLevel As Integer

        If geIdentifier = cEnum.ExIdentifier.CaltaNorSolutions Then
            Me.Text = "C-Store Books GL Export Account Setup"
        Else
            Me.Text = "Universal Export Account Setup"
        End If

        grd.Column(0).Alignment = ContentAlignment.MiddleLeft
        ' The two columns share just under 97% of the grid width, about two to one between title
        ' and account.
        grd.Column(0).Width = CInt(grd.Width * 0.6451612903225806)
        grd.Column(0).Text = FormatBreakout(goGL.Level(gnLevel).Breakout)

        grd.Column(1).Alignment = ContentAlignment.MiddleLeft
        grd.Column(1).Width = CInt(grd.Width * 0.3225806451612903)
        grd.Column(1).Text = "Account"
        grd.ColumnCalc()


        lbl_Level0.Text = goGL.ItemTitle
        lbl_Level0_Type.Text = goGL.ItemType
        ' Shows one label row for each level below gnLevel and moves the grid up over the first
        ' hidden row. For example, with gnLevel = 3, levels 1 and 2 show, level 3 is hidden, and
        ' the grid takes lbl_Level3.Top. With gnLevel = 1, all three rows hide. Every branch calls
        ' LoadAccounts exactly once.
        nLevel = 1
        If nLevel < gnLevel Then
            lbl_Level1_Type.Text = FormatBreakout(goGL.Level(1).Breakout)
            lbl_Level1.Text = goGL.Level(1).Title
            nLevel = 2
            If nLevel < gnLevel Then
                lbl_Level2_Type.Text = FormatBreakout(goGL.Level(2).Breakout)
                lbl_Level2.Text = goGL.Level(2).Title
                nLevel = 3
                If nLevel < gnLevel Then
                    lbl_Level3_Type.Text = FormatBreakout(goGL.Level(3).Breakout)
                    lbl_Level3.Text = goGL.Level(3).Title
                    nLevel = 4
                    LoadAccounts()
                Else
                    lbl_Level3.Visible = False
                    lbl_Level3_Type.Visible = False
                    grd.Top = lbl_Level3.Top
                    LoadAccounts()
                End If
            Else
                lbl_Level3.Visible = False
                lbl_Level3_Type.Visible = False
                lbl_Level2.Visible = False
                lbl_Level2_Type.Visible = False
                grd.Top = lbl_Level2.Top
                LoadAccounts()
            End If
        Else
            lbl_Level3.Visible = False
            lbl_Level3_Type.Visible = False
            lbl_Level2.Visible = False
            lbl_Level2_Type.Visible = False
            lbl_Level1.Visible = False
            lbl_Level1_Type.Visible = False
            grd.Top = lbl_Level1.Top
            LoadAccounts()
        End If

        ' Adds the modifier's wording to the base title; any other modifier leaves s empty and the
        ' title unchanged.
        Select Case geModifier
            Case cEnum.ExModifier.ByDepartment : s = " by Department"
            Case cEnum.ExModifier.ByJob : s = " by Job Code"
            Case cEnum.ExModifier.ByJobClass : s = " by Job Class"
            Case cEnum.ExModifier.ByJobCategory : s = " by Job Category"
        End Select

        Me.Text &= s

    End Sub


    Private Sub LoadAccounts()


        Dim oCm As OleDb.OleDbCommand
        Dim oDA As OleDb.OleDbDataAdapter
        Dim oRow As DataRow
        Dim oRows As DataTable

        Dim nLevel As Integer
        Dim oExAccount As clsExAccount

        Dim nIdDp As Integer
        Dim nIdJ1 As Integer
        Dim nIdJ2 As Integer
        Dim nIdJ3 As Integer
        Dim nIndex As Integer
        Dim sSource As String = ""

        grd.Clear()

        oCm = New OleDb.OleDbCommand
        oCm.Connection = Reports.AppState.Company.Connection

        Select Case geModifier
            Case cEnum.ExModifier.ByDepartment : sSource = "aDp"
            Case cEnum.ExModifier.ByJob : sSource = "aJ1"
            Case cEnum.ExModifier.ByJobClass : sSource = "aJ2"
            Case cEnum.ExModifier.ByJobCategory : sSource = "aJ3"
        End Select

        ' Only rows with Status 1 are loaded, ordered by ListPosition, so grid order follows list
        ' position.
        oCm.CommandText = "SELECT Id, Title FROM " & sSource & _
                          " WHERE Status = " & 1 & " ORDER BY ListPosition"

        oDA = New OleDb.OleDbDataAdapter
        oDA.SelectCommand = oCm

        oRows = New DataTable
        oDA.Fill(oRows)

        goExAccounts = New ArrayList

        ' Starts at -1 so the first row gets index 0, which matches grid row 0.
        nIndex = -1

        ' Each id stays 1 unless a level with that breakout supplies one.
        nIdDp = 1
        nIdJ1 = 1
        nIdJ2 = 1
        nIdJ3 = 1

        For Each oRow In oRows.Rows


            'reset breakouts
            For nLevel = 1 To 4
                If geIdentifier = cEnum.ExIdentifier.CaltaNorSolutions Then

                    Select Case geModifier
                        Case cEnum.ExModifier.ByDepartment : goGL.Level(nLevel).Breakout = cEnum.Breakout.Department
                        Case cEnum.ExModifier.ByJob : goGL.Level(nLevel).Breakout = cEnum.Breakout.JobCode
                        Case cEnum.ExModifier.ByJobClass : goGL.Level(nLevel).Breakout = cEnum.Breakout.JobClass
                        Case cEnum.ExModifier.ByJobCategory : goGL.Level(nLevel).Breakout = cEnum.Breakout.JobCategory
                    End Select

                End If


                Select Case goGL.Level(nLevel).Breakout
                    Case cEnum.Breakout.Department : nIdDp = goGL.Level(nLevel).Id
                    Case cEnum.Breakout.JobCode : nIdJ1 = goGL.Level(nLevel).Id
                    Case cEnum.Breakout.JobClass : nIdJ2 = goGL.Level(nLevel).Id
                    Case cEnum.Breakout.JobCategory : nIdJ3 = goGL.Level(nLevel).Id
                End Select
            Next

            ' Forces the top level to the modifier's breakout so that the next Select always
            ' stores this row's Id in that slot.
            Select Case geModifier
                Case cEnum.ExModifier.ByDepartment : goGL.Level(goGL.TopLevel).Breakout = cEnum.Breakout.Department
                Case cEnum.ExModifier.ByJob : goGL.Level(goGL.TopLevel).Breakout = cEnum.Breakout.JobCode
                Case cEnum.ExModifier.ByJobClass : goGL.Level(goGL.TopLevel).Breakout = cEnum.Breakout.JobClass
                Case cEnum.ExModifier.ByJobCategory : goGL.Level(goGL.TopLevel).Breakout = cEnum.Breakout.JobCategory
            End Select

            ' Example: with ByJob and a row whose Id is 7, nIdJ1 becomes 7, while nIdDp, nIdJ2 and
            ' nIdJ3 keep the values from the level walk, or 1.
            Select Case goGL.Level(goGL.TopLevel).Breakout
                Case cEnum.Breakout.Department : nIdDp = CInt(oRow("Id"))
                Case cEnum.Breakout.JobCode : nIdJ1 = CInt(oRow("Id"))
                Case cEnum.Breakout.JobClass : nIdJ2 = CInt(oRow("Id"))
                Case cEnum.Breakout.JobCategory : nIdJ3 = CInt(oRow("Id"))
            End Select

            oExAccount = New clsExAccount(geIdentifier, goGL.Category, goGL.ItemFamily, goGL.IdItem, CStr(oRow("Title")), nIdDp, nIdJ1, nIdJ2, nIdJ3)

            nIndex += 1

            oExAccount.Index = nIndex

            ' Grows the grid one row at a time so that row nIndex exists before its cells are set.
            grd.Rows = nIndex + 1

            grd.Row(nIndex).Cell(0).Text = oExAccount.Title
            grd.Row(nIndex).Cell(1).Text = oExAccount.Account
            ' Only the account column is editable; the title cell stays read-only.
            grd.Row(nIndex).Cell(1).EditStatus = cEnum.EditStatus.CanEdit

            goExAccounts.Add(oExAccount)

        Next

        Me.Refresh()

    End Sub


    Private Function FormatBreakout(ByVal e As cEnum.Breakout) As String

        Dim s As String
        Select Case e
            Case cEnum.Breakout.Department : s = "Department:"
            Case cEnum.Breakout.JobCode : s = "Job Code:"
            Case cEnum.Breakout.JobClass : s = "Job Class:"
            Case cEnum.Breakout.JobCategory : s = "Job Category:"
            ' A breakout outside the four known ones gives an empty label.
            Case Else : s = ""
        End Select

        Return s

    End Function


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim oEx As clsExAccount
        Dim sAcct As String

        For Each oEx In goExAccounts
            ' Reads the cell at the row index stored during loading. Surrounding spaces are
            ' trimmed, and text longer than 100 characters keeps only its first 100; for example,
            ' a 120-character entry is cut to 100.
            sAcct = grd.Row(oEx.Index).Cell(1).Text.Trim
            If sAcct.Length > 100 Then sAcct = sAcct.Substring(0, 100)
            oEx.Account = sAcct
            ' Each account is saved in turn, and the form closes only after the loop has finished.
            oEx.Save()
        Next
        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub


    Private Sub frmExAccountSetupFinal_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps it from reaching the parent, so only this form's help
        ' topic opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub


    Private Sub ShowHelp()
        ' The help topic follows the export identifier, matching how the title is chosen on load.
        If geIdentifier = cEnum.ExIdentifier.CaltaNorSolutions Then
            cGen.ShowHelpTopic(Reports.AppState.MainForm, "ExCaltaNorSolutions_Setup")
        Else
            cGen.ShowHelpTopic(Reports.AppState.MainForm, "ExExpand_Setup")
        End If
    End Sub

End Class
End Namespace
