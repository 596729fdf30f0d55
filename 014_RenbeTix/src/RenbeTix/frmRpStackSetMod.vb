' Edits one report stack set, loaded by id into a ReportOptions object. Load fills the name, sort
' flag and period combo, then mlstStacks shows the set's items whose status is IsUpdated. Add and
' Remove change the in-memory item list and redraw it, while the up and down buttons only reorder
' the list box. OK copies the fields back, saves the set, then writes each listed item's list box
' position to aStackSetItem by Id. Every close path pops AppState.FormStack once.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
Public Class frmRpStackSetMod
    Inherits System.Windows.Forms.Form

#Region " Private Variables and Objects "

    Private miId As Integer
    Private moSet As ReportOptions
    ''' <summary>
    ''' Counter for temporary indexes that mlstStacks hands out to items whose Index is still 0.
    ''' </summary>
    Private mi_Count As Integer
    ''' <summary>
    ''' Marks txtName when the name is blank; the mark is cleared as soon as the text changes.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider()

#End Region

#Region " Constructor "

    Public Sub New(ByVal ai_Id As Integer)
        MyBase.New()
        InitializeComponent()
        miId = ai_Id
    End Sub

#End Region

#Region " Initialization and Clean Up "

    Private Sub frmRpStackSetMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on every close, including the Me.Close in OK and the Close button, so each close
        ' pops the stack exactly once.
        AppState.FormStack.Pop()
    End Sub

    Private Sub frmRpStackSetMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim loStackSet As New ReportOptions(miId)

        '__ Copy the report stack set to our local variable.
        moSet = loStackSet
        mi_Count = 0  '__ This holds the temp index for all new items.

        '__ Populate the form.
        txtName.Text = moSet.Name
        ' Setting Checked here can raise chk_CheckedChanged, which uses moSet and calls
        ' mlstStacks, so moSet must already be assigned.
        SortCheckBox.Checked = moSet.SortAlpha
        PeriodCombo.DisplayMember = "Display"
        ' The Ids are not in display order. The loop below picks the selection by matching Id
        ' against moSet.Period, and leaves the combo unselected if nothing matches.
        PeriodCombo.Items.Add(New cListItem("Current Pay Date", 3))
        PeriodCombo.Items.Add(New cListItem("Current Month", 1))
        PeriodCombo.Items.Add(New cListItem("Current Quarter", 2))
        PeriodCombo.Items.Add(New cListItem("Annual", 5))
        PeriodCombo.Items.Add(New cListItem("Range of Dates", 4))
        For Each llo As cListItem In PeriodCombo.Items
            If llo.Id = moSet.Period Then
                PeriodCombo.SelectedItem = llo
                Exit For
            End If
        Next
        mlstStacks()
    End Sub

#End Region

#Region " OK Button "

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        '__ Do some data validation.
        If vfValid() = False Then
            Exit Sub
        End If

        '__ Update the ListPostion.
        Dim loCmd As New OleDb.OleDbCommand
        loCmd.Connection = AppState.Program.Connection
        ' One open connection serves every update in the loop and is closed after it.
        loCmd.Connection.Open()
        ' Position is the list box index, so the third row gets 2. Up, down and sort reorders are
        ' stored only here, and hidden IsDeleted items keep their old positions.
        For liIndex As Integer = 0 To StackList.Items.Count - 1
            loCmd.CommandText = "UPDATE aStackSetItem SET ListPosition = ? WHERE Id = ?"
            loCmd.Parameters.Clear()
            loCmd.Parameters.AddWithValue("@ListPosition", liIndex)
            loCmd.Parameters.AddWithValue("@Id", CType(StackList.Items(liIndex), clsRpStackSetItem).Id)
            loCmd.ExecuteNonQuery()
        Next
        AppState.Program.Connection.Close()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Function vfValid() As Boolean

        '__ Check the name.
        If txtName.Text.Trim.Length = 0 Then
            erp.SetError(txtName, "No Name")
            MessageBox.Show("You must provide a name for the stack set!", "No Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtName.Focus()
            Return False
        Else
            moSet.Name = txtName.Text
        End If
        moSet.SortAlpha = SortCheckBox.Checked
        ' Converts the combo's Id to RpDefaultDates; for example, choosing "Annual" stores 5.
        moSet.Period = CType(CType(PeriodCombo.SelectedItem, cListItem).Id, RpDefaultDates)
        moSet.Save()
        Return True
    End Function

#End Region

#Region " List Stack Sets "

    ''' <summary>
    ''' Clears and rebuilds the list from moSet.ItemAL on every call, so its order follows ItemAL
    ''' and any earlier up or down moves are discarded.
    ''' </summary>
    Private Sub mlstStacks()
        Dim lo As clsRpStackSetItem

        Cursor.Current = Cursors.WaitCursor  '__ Acknowledges the user.
        StackList.Items.Clear()
        StackList.DisplayMember = "Title"
        '__ Populate the list with the stacks that are still part of the set.
        If moSet.ItemAL.Count > 0 Then  '__ Something Exist.
            For Each lo In moSet.ItemAL
                ' Items marked IsDeleted by Remove stay in ItemAL but drop out of the list here.
                If lo.Status = Status.IsUpdated Then  '__ Only those set as updated.
                    '__ Add the item.
                    If lo.Index = 0 Then
                        ' For example, two items with Index 0 receive 1 and 2 in list order, while
                        ' an item with a nonzero Index keeps it.
                        mi_Count += 1
                        lo.Index = mi_Count
                    End If
                    StackList.Items.Add(lo)
                End If
            Next
        End If
        ' Selecting the first row gives Remove a selection, and an empty list disables Remove, so
        ' btnRemove_Click always has a selected item.
        If StackList.Items.Count > 0 Then
            StackList.SelectedIndex = 0
            btnRemove.Enabled = True
        Else
            btnRemove.Enabled = False
        End If
        Cursor.Current = Cursors.Default  '__ Restores the cursor.
    End Sub

#End Region

#Region " Stacks "

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Only an OK result from the picker adds an item, built from the chosen stack for the
        ' current company.
        Dim loList As New frmRpStackSetList()
        If loList.ShowDialog() = DialogResult.OK Then
            Dim loItem As New clsRpStackSetItem
            loItem.IdCo = AppState.Company.Id
            loItem.IdCoStack = loList.IdCoStack
            loItem.CoStackName = loList.CoStackName
            moSet.ItemAL.Add(loItem)
            mlstStacks()
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim loItem As clsRpStackSetItem

        loItem = CType(StackList.SelectedItem, clsRpStackSetItem)
        ' The item is flagged rather than taken out of ItemAL, and mlstStacks then hides it.
        loItem.Status = Status.IsDeleted
        mlstStacks()
    End Sub

#End Region

#Region " Up and Down Buttons "

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' At index 0 the target becomes -1, so it beeps; at index 2 the item is removed, reinserted at
    ''' 1 and reselected.
    ''' </summary>
    Private Sub RepeatButton1_Click() Handles MoveUpButton.Click
        Dim liIdx As Integer = StackList.SelectedIndex
        Dim loItem As clsRpStackSetItem

        If liIdx >= 0 Then
            loItem = CType(StackList.Items(StackList.SelectedIndex), clsRpStackSetItem)
            liIdx -= 1
            If liIdx >= 0 Then
                StackList.Items.RemoveAt(StackList.SelectedIndex)
                StackList.Items.Insert(liIdx, loItem)
                StackList.SelectedIndex = liIdx
            Else
                Beep()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the up button: from the last row the target passes Count - 1 and it beeps, otherwise
    ''' the item moves down one slot.
    ''' </summary>
    Private Sub rptDown_Click() Handles rptDown.Click
        Dim liIdx As Integer = StackList.SelectedIndex
        Dim loItem As clsRpStackSetItem

        If liIdx >= 0 Then
            loItem = CType(StackList.Items(StackList.SelectedIndex), clsRpStackSetItem)
            liIdx += 1
            If liIdx <= StackList.Items.Count - 1 Then
                StackList.Items.RemoveAt(StackList.SelectedIndex)
                StackList.Items.Insert(liIdx, loItem)
                StackList.SelectedIndex = liIdx
            Else
                Beep()
            End If
        End If
    End Sub


#End Region

#Region " Sorted Name CheckBox "

    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SortCheckBox.CheckedChanged
        ' Manual moves are disabled while sorted. Sort uses the items' own comparison, and
        ' unchecking does not restore the earlier order.
        MoveUpButton.Enabled = Not SortCheckBox.Checked
        rptDown.Enabled = Not SortCheckBox.Checked
        If SortCheckBox.Checked Then moSet.ItemAL.Sort()
        mlstStacks()
    End Sub

#End Region

#Region " Text Box Events "

    Private Sub control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SortCheckBox.KeyPress, PeriodCombo.KeyPress, txtName.KeyPress
        ' Character 13 is Enter. When the user's tab-on-enter setting is on, it moves focus onward
        ' and the key is swallowed.
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    Private Sub txtName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtName.Validating
        ' Applies the user's auto-capitals setting as focus leaves the name box.
        If AppState.User.Setting_AutoCapitals = True Then txtName.Text = cGen.ProperNoun(txtName.Text)
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        erp.SetError(txtName, "")
    End Sub

#End Region

#Region " Help "

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Helper()
    End Sub

    Private Sub help(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled prevents the default help handling, so F1 and the Help button
        ' both open only this topic.
        hlpevent.Handled = True
        Helper()
    End Sub

    Private Sub Helper()
        cGen.ShowHelpTopic(AppState.MainForm, "RpStackSet_Setup")
    End Sub

#End Region

End Class
End Namespace
