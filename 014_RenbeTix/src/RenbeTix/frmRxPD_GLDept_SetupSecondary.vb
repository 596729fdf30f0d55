' Shows one step of a drill-down through the breakout levels of a general ledger controller that
' is passed from form to form. The constructor captures the controller's current level. Load shows
' the titles already chosen for the lower levels and fills a list with active rows for the current
' level's breakout. Selecting a row records its Id and title on that level and advances the
' controller's level. It then opens either the final form, at the top level, or another instance
' of this form, modally.
Imports System.Data.OleDb
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Classes.cException

Namespace RenbeTix
Public Class frmRxPD_GLDept_SetupSecondary

    ' ************************************************************************************************
    ' **  Change Log
    ' ************************************************************************************************
    ' 11/26/2007 - 20071119 changes for "Department" to be "Account"

    Private mnCurLevel As Integer
    Private mo As Reports.GeneralLedgerReport2.GLController


    Friend Sub New(ByVal oChart As Reports.GeneralLedgerReport2.GLController, _
        ByVal ptLocation As Point)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mo = oChart
        ' Captured once, so later changes to mo.CurrentLevel by the next form do not change which
        ' level this instance lists or writes.
        mnCurLevel = oChart.CurrentLevel
        Me.Top = ptLocation.Y + 20
        Me.Left = ptLocation.X + 40

    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iLevel As Integer = 0

        lbl_Level0.Text = mo.ItemTitle
        lbl_Level0_Type.Text = mo.ItemType
        iLevel = 1
        ' Level 0 is the item itself. At level 1 both level rows are hidden and the list uses
        ' level 1. At level 2 level 1 is shown and the list uses level 2. At level 3 or above both
        ' rows are shown and the label uses level 3.
        If iLevel < mnCurLevel Then
            lbl_Level1_Type.Text = GetTypeString(mo.Level(1).Breakout)
            lbl_Level1.Text = mo.Level(1).Title
            iLevel = 2
            If iLevel < mnCurLevel Then
                lbl_Level2_Type.Text = GetTypeString(mo.Level(2).Breakout)
                lbl_Level2.Text = mo.Level(2).Title
                iLevel = 3
                lblList.Text = GetListLabel(mo.Level(3).Breakout)
                LoadList()

            Else
                '   Not at the top yet -- hide level 2 controls
                lbl_Level2.Visible = False
                lbl_Level2_Type.Visible = False
                ' Moves the list heading up into the hidden row's place, and keeps the list 16
                ' pixels below the heading.
                lblList.Top = lbl_Level2.Top
                lst.Top = lblList.Top + 16
                lblList.Text = GetListLabel(mo.Level(2).Breakout)
                LoadList()
            End If
        Else
            '   Not at the top yet -- hide level 2 and level 1 controls
            lbl_Level2.Visible = False
            lbl_Level2_Type.Visible = False
            lbl_Level1.Visible = False
            lbl_Level1_Type.Visible = False
            lblList.Top = lbl_Level1.Top
            lblList.Text = GetListLabel(mo.Level(1).Breakout)
            lst.Top = lblList.Top + 16
            LoadList()
        End If
    End Sub


#Region " List Methods "

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAccounts.Click
        Dim oItem As cListItem
        Dim frm As Form

        '   Grab the currently selected value
        oItem = DirectCast(lst.SelectedItem, cListItem)
        ' Stores the choice on the level this form lists, so the next form can show its title.
        mo.Level(mnCurLevel).Id = oItem.Id
        mo.Level(mnCurLevel).Title = oItem.Display

        '   While no other level type forms are setup, you can show the next level
        '     form here.
        mo.CurrentLevel = mnCurLevel + 1
        ' Reaching TopLevel opens the final form; otherwise another secondary form opens for the
        ' next level. ShowDialog blocks until that form closes, and this form then stays open.
        If mo.CurrentLevel = mo.TopLevel Then
            frm = New frmRxPD_GLDept_SetupFinal(mo, Me.Location)
        Else
            frm = New frmRxPD_GLDept_SetupSecondary(mo, Me.Location)
        End If
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub LoadList()
        Dim Cmd As OleDbCommand
        Dim Rs As OleDbDataReader
        Dim strTable As String = ""

        ' Each known breakout maps to its own table name.
        Select Case mo.Level(mnCurLevel).Breakout
            Case Breakout.brDepartment
                strTable = "aDp"
            Case Breakout.brJobCode
                strTable = "aJ1"
            Case Breakout.brJobClass
                strTable = "aJ2"
            Case Breakout.brJobCategory
                strTable = "aJ3"
        End Select

        ' The session's shared command object is reused, so its CommandText is replaced on each
        ' load.
        Cmd = Reports.AppState.Session.Co.Cmd
        Cmd.CommandText = "SELECT Id, Title" & _
                          " FROM " & strTable & _
                          " WHERE Status = " & eActiveStatus.asActive & _
                          " ORDER BY ListPosition"
        Rs = Reports.AppState.Session.Co.Cmd.ExecuteReader

        lst.Items.Clear()
        ' The list shows each cListItem's Display property.
        lst.DisplayMember = "Display"
        Do While Rs.Read
            lst.Items.Add(New cListItem(CType(Rs("Title"), String), _
                          CType(Rs("Id"), Integer)))
        Loop
        Rs.Close()

        With lst
            ' With two or more rows the second is preselected, so 3 rows give index 1. With one
            ' row the first is selected. An empty list disables the select button.
            If .Items.Count > 1 Then
                .SelectedIndex = 1
            ElseIf .Items.Count > 0 Then
                .SelectedIndex = 0
            Else
                btnAccounts.Enabled = False
            End If
        End With

    End Sub

    ''' <summary>
    ''' Returns the plural heading for the list; an unlisted breakout gives an empty string.
    ''' </summary>
    Private Function GetListLabel(ByVal nBrkType As Breakout) As String

        Select Case nBrkType
            Case Breakout.brDepartment
                Return "Departments:"
            Case Breakout.brJobCode
                Return "Job Codes:"
            Case Breakout.brJobClass
                Return "Job Classes:"
            Case Breakout.brJobCategory
                Return "Job Categories:"
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Returns the singular caption used beside a chosen level's title; an unlisted breakout gives
    ''' an empty string.
    ''' </summary>
    Private Function GetTypeString(ByVal nBrkType As Breakout) As String

        Select Case nBrkType
            Case Breakout.brDepartment
                Return "Department:"
            Case Breakout.brJobCode
                Return "Job Code:"
            Case Breakout.brJobClass
                Return "Job Class:"
            Case Breakout.brJobCategory
                Return "Job Category:"
            Case Else
                Return ""
        End Select

    End Function

#End Region

#Region " Form Routines "

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, _
        ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the request handled stops further processing of F1 before the shared help topic
        ' is shown.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        RenbeTix.Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpPD_GLDept_Setup")

    End Sub

#End Region

End Class
End Namespace
