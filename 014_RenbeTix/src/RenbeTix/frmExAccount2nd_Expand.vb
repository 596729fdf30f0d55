Option Strict On
Option Explicit On

Imports System.Data.OleDb

Namespace RenbeTix
''' <summary>
''' Steps through department and job breakout levels for one general-ledger item, one level per
''' dialog.
''' </summary>
Public Class frmExAccount2nd_Expand

    Friend Sub New(ByVal ObjectElement As Reports.GeneralLedgerReport2.GLController, ByVal mypoint As Point, ByVal ItemIndex As Reports.ExportProfile, ByVal enumExModifier As RenbeTix.Support.cEnum.ExModifier)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'store the object for later use...
        goGLAccount = ObjectElement

        ' The level is kept locally because nested dialogs raise the shared CurrentLevel. Pressing
        ' Setup Accounts again here still writes this form's own level.
        glExAccount_CurrentLevel = ObjectElement.CurrentLevel

        goExItem = ItemIndex

        meExModifier = enumExModifier

        'Place the command box in the right place...
        Me.Top = mypoint.Y + 20
        ' Each nested level passes its own Location, so dialogs cascade. For example, a parent at
        ' (100,100) opens this one at (140,120).
        Me.Left = mypoint.X + 40

    End Sub

    Dim glExAccount_CurrentLevel As Integer

    Dim goGLAccount As Reports.GeneralLedgerReport2.GLController

    Dim goExItem As Reports.ExportProfile

    Dim meExModifier As RenbeTix.Support.cEnum.ExModifier

    Private Sub frmExAccount2nd_Expand_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        lbl_Level0.Text = goGLAccount.ItemTitle
        lbl_Level0_Type.Text = goGLAccount.ItemType

        'set the first group...
        Dim I As Integer = 1

        ' Levels below CurrentLevel are shown as fixed labels, and the list offers CurrentLevel's
        ' choices. For example, level 3 shows labels for levels 1 and 2; level 2 shows level 1 and
        ' moves the list into the level 2 slot; level 1 hides both.
        If I < glExAccount_CurrentLevel Then

            'set the 1st level label...
            lbl_Level1_Type.Text = GetLiteral(goGLAccount.Level(I).Breakout)
            lbl_Level1.Text = goGLAccount.Level(I).Title

            'set the second group...
            I = 2

            If I < glExAccount_CurrentLevel Then

                'set the 2nd level label...
                lbl_Level2_Type.Text = GetLiteral(goGLAccount.Level(I).Breakout)
                lbl_Level2.Text = goGLAccount.Level(I).Title

                'set the third group...
                I = 3

                'set the display for the list...
                lblList.Text = GetListLiteral(goGLAccount.Level(I).Breakout)

                'load the object list...
                LoadObjectList()

            Else

                'set the 2nd level invisible...
                lbl_Level2.Visible = False
                lbl_Level2_Type.Visible = False
                'move the list up...
                lblList.Top = lbl_Level2.Top
                ' Keeps the designer's 16 px gap between the list caption and the list (68 and
                ' 84).
                lst.Top = lblList.Top + 16

                'set the display for the list...
                lblList.Text = GetListLiteral(goGLAccount.Level(2).Breakout)

                'load the object list...
                LoadObjectList()

            End If
        Else
            'hide both...
            lbl_Level2.Visible = False
            lbl_Level2_Type.Visible = False
            lbl_Level1.Visible = False
            lbl_Level1_Type.Visible = False

            'move the list up...
            lblList.Top = lbl_Level1.Top
            'set the display for the list...
            lblList.Text = GetListLiteral(goGLAccount.Level(1).Breakout)
            lst.Top = lblList.Top + 16

            'load the object list...
            LoadObjectList()
        End If

    End Sub

    Private Sub btnAccounts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAccounts.Click

        ' get the selected item...
        Dim objListBoxItem As cListItem

        objListBoxItem = CType(lst.SelectedItem, cListItem)

        'set the level value...
        goGLAccount.Level(glExAccount_CurrentLevel).Id = objListBoxItem.Id
        goGLAccount.Level(glExAccount_CurrentLevel).Title = objListBoxItem.Display

        'increment the level and display the next list...
        goGLAccount.CurrentLevel = glExAccount_CurrentLevel + 1

        ' CurrentLevel has just been raised by one. Reaching TopLevel opens the final setup;
        ' otherwise another copy of this dialog opens modally on top for the next level, sharing
        ' the same controller.
        If goGLAccount.CurrentLevel = goGLAccount.TopLevel Then

            'show the account setup box...
            Dim pfrm As New frmExAccountSetupFinal_CaltaNor(goExItem.Identifier, goGLAccount, Me.Location, meExModifier)

            pfrm.ShowDialog()

        Else

            'reload this dialog with one more level of list...
            Dim pfrm As New frmExAccount2nd_Expand(goGLAccount, Me.Location, goExItem, meExModifier)

            pfrm.ShowDialog()

        End If


    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub LoadObjectList()

        'now load the object into the list...
        Dim objCommand As OleDbCommand
        Dim objDataReader As OleDbDataReader
        Dim strTable As String = ""

        'create the ado objects...
        objCommand = New OleDbCommand()
        objCommand.Connection = Reports.AppState.Company.Connection

        'now load the object name...
        Select Case goGLAccount.Level(glExAccount_CurrentLevel).Breakout

            ' Only these four breakouts map to a table. Only rows with Status 1 are listed, in
            ' ListPosition order.
            Case RenbeTix.Support.cEnum.Breakout.bDepartment

                strTable = "aDp"

            Case RenbeTix.Support.cEnum.Breakout.bJob1

                strTable = "aJ1"

            Case RenbeTix.Support.cEnum.Breakout.bJob2

                strTable = "aJ2"

            Case RenbeTix.Support.cEnum.Breakout.bJob3

                strTable = "aJ3"

        End Select

        'build the command string...
        objCommand.CommandText = "SELECT Id, Title FROM " & strTable & " WHERE Status = " & 1 & " ORDER BY ListPosition"

        'get the display table...
        objDataReader = objCommand.ExecuteReader()

        'delete all the objects in the list...
        lst.Items.Clear()

        'set the display info for the list...
        lst.DisplayMember = "Display"

        'get all the common account info...
        Do While objDataReader.Read()

            'add the source level code to the item...
            lst.Items.Add(New cListItem(CType(objDataReader("Title"), String), CType(objDataReader("Id"), Integer)))

        Loop

        objDataReader.Close()

        'set the current selection...
        If lst.Items.Count > 1 Then
            lst.SelectedIndex = 1
        ElseIf lst.Items.Count > 0 Then
            lst.SelectedIndex = 0
        Else
            btnAccounts.Enabled = False
        End If

    End Sub

    Private Function GetListLiteral(ByVal eValue As RenbeTix.Support.cEnum.Breakout) As String

        Select Case eValue

            Case RenbeTix.Support.cEnum.Breakout.bDepartment

                Return "Departments:"

            Case RenbeTix.Support.cEnum.Breakout.bJob1

                Return "Job Codes:"

            Case RenbeTix.Support.cEnum.Breakout.bJob2

                Return "Job Classes:"

            Case RenbeTix.Support.cEnum.Breakout.bJob3

                Return "Job Categories:"

            ' Any other breakout gets a blank caption.
            Case Else

                Return ""

        End Select

    End Function

    Private Function GetLiteral(ByVal eValue As RenbeTix.Support.cEnum.Breakout) As String

        Select Case eValue

            Case RenbeTix.Support.cEnum.Breakout.bDepartment

                Return "Department:"

            Case RenbeTix.Support.cEnum.Breakout.bJob1

                Return "Job Code:"

            Case RenbeTix.Support.cEnum.Breakout.bJob2

                Return "Job Class:"

            Case RenbeTix.Support.cEnum.Breakout.bJob3

                Return "Job Category:"

            Case Else

                Return ""

        End Select

    End Function

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub


    Private Sub frmExAccount2nd_Expand_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops it passing to the parent, so help opens once.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        'show the help page...
        RenbeTix.Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "ExExpand_Setup")
    End Sub

End Class
End Namespace
