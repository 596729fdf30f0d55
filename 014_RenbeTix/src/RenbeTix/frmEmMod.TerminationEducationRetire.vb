#Region " Option Statements and Imports "

Option Explicit On
Option Strict On

Imports vb = Microsoft.VisualBasic
Imports sd = System.Drawing
Imports sw = System.Windows.Forms
Imports RenbeTix.Support
Imports Reports

#End Region

Namespace RenbeTix
Partial Public Class frmEmMod
    Inherits System.Windows.Forms.Form

#Region " Private Structures and Variables "

    ' Holds information on the check boxes from one line of the dedcodes array.
    ' Used for frequency, "PriTitle" stuff, etc..
    Private Structure DedCheckType
        Dim IdPri As Integer            ' This line's IdTemp
        Dim PriStatus As Boolean        ' Primary selected
        Dim PriTitle As String          ' Primary title

        Dim IdAdd As Integer            ' Additional related Id
        Dim AddStatus As Boolean        ' Additional status
        Dim AddTitle As String          ' Additional title

        Dim IdSec As Integer            ' Secondary related Id
        Dim SecStatus As Boolean        ' Secondary status
        Dim SecTitle As String          ' Secondary title
    End Structure

#End Region

#Region " Educations "

    ' M O D I F Y   C L I C K
    ' When clicking the modify button, open the selected line for editing.
    Private Sub OnEditEntryClick(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles btnEdModify.Click
        EditSelectedEntry()
    End Sub

    ' D O U B L E   C L I C K
    ' When double clicking the education list, open it up for editing.
    Private Sub OnListDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles lsvEd.DoubleClick
        EditSelectedEntry()
    End Sub

    ' E D I T   S E L E C T E D   E N T R Y
    ' An education line is being modified.
    Private Sub EditSelectedEntry()
        ' Get a pointer to the selected line, since we'll be modifying it.
        Dim edLine As EducationRecord = Nothing
        ' Pending identity edits are saved before the dialog opens.
        If _basicDirty Then SaveIdentity()   ' Save any pending changes.

        If lsvEd.SelectedItems.Count = 0 Then
            ' No lines selected, do nothing.
        Else
            Dim idCurrent As Integer
            ' Column 3 holds IdTemp, which RefreshEducationList numbers over every record in EdAL,
            ' deleted ones included, so it matches a record and not a listview row.
            idCurrent = CType(lsvEd.SelectedItems(0).SubItems(3).Text, Integer)
            For Each edLine In _employee.EdAL
                If edLine.IdTemp = idCurrent Then
                    _selectedId = idCurrent
                    Exit For
                End If
            Next
            ' The matched record goes to the dialog; on OK the list is rebuilt from EdAL to show
            ' the result.
            Dim newEd As New frmEmEdMod(_employee.Name.FormattedAs(cEnum.FormatName.LastFM), edLine, _canEdit)
            If newEd.ShowDialog(Me) = DialogResult.OK Then
                RefreshEducationList()
                _earningsChanged = True
            End If
        End If
    End Sub

    ' D E L E T E
    ' An education line is being deleted.
    Private Sub OnDeleteEntryClick(ByVal sender As Object, ByVal e As EventArgs) _
      Handles btnEdDelete.Click
        If lsvEd.SelectedItems.Count = 0 Then
            ' No lines selected, do nothing.
        Else
            Dim idCurrent As Integer
            idCurrent = CType(lsvEd.SelectedItems(0).SubItems(3).Text, Integer)
            For Each edL As EducationRecord In _employee.EdAL
                If edL.IdTemp = idCurrent Then
                    ' The record is only marked Deleted and stays in EdAL, so it still takes a
                    ' number in the next refresh and just drops out of the listview.
                    edL.Status = cEnum.Status.Deleted
                    Exit For
                End If
            Next
            RefreshEducationList()
            _earningsChanged = True
        End If
    End Sub

    ' R E F R E S H   L I S T   O N C E
    ' Fills the education list the first time it is needed.
    Private Sub RefreshListOnce()
        ' _isStatusChanged makes this fill happen once. Clearing _earningsChanged keeps the first
        ' fill from counting as a user change.
        If Not _isStatusChanged Then
            RefreshEducationList()
            _isStatusChanged = True
            _earningsChanged = False
        End If
    End Sub

    ' R E F R E S H   E D U C A T I O N   L I S T
    ' Refreshes the data in the listview. We have to do this when returning from the
    ' education selection screen. It may have added new lines, or modified existing
    ' lines.
    Private Sub RefreshEducationList()
        ' Fill the listview.
        lsvEd.Items.Clear()
        Dim edcur As Integer = 0
        Dim lsvI As Windows.Forms.ListViewItem
        Dim sTemp As String

        ' Add each active education line.
        For Each edL As EducationRecord In _employee.EdAL
            edcur += 1
            ' IdTemp is renumbered from 1 on every refresh. Example: with three records and the
            ' second deleted, the rows carry ids 1 and 3.
            edL.IdTemp = edcur
            If edL.Status = cEnum.Status.Active Then
                lsvI = New Windows.Forms.ListViewItem
                lsvI.SubItems(0).Text = edL.Course
                ' A date of 1/1/1753 means no date: completion shows blank and expiration shows
                ' "No".
                If edL.DateComplete = #1/1/1753# Then
                    sTemp = ""
                Else
                    sTemp = vb.Format(edL.DateComplete, AppState.Company.DateFormat)
                End If
                lsvI.SubItems.Add(sTemp)
                If edL.DateExpire = #1/1/1753# Then
                    sTemp = "No"
                Else
                    sTemp = vb.Format(edL.DateExpire, AppState.Company.DateFormat)
                End If
                lsvI.SubItems.Add(sTemp)
                ' This is the column that edit and delete read back to find the record.
                lsvI.SubItems.Add(CType(edL.IdTemp, String))
                lsvEd.Items.Add(lsvI)
            End If
        Next

        ' Enable or disable buttons, depending on how many lines we have.
        If lsvEd.Items.Count > 0 Then
            ' The first row is selected so Modify and Delete always have a target.
            lsvEd.Items(0).Selected = True
            btnEdModify.Enabled = True
            btnEdDelete.Enabled = _canEdit
            rptEdUp.Enabled = _canEdit
            rptEdDown.Enabled = _canEdit
        Else
            btnEdModify.Enabled = False
            btnEdDelete.Enabled = False
            rptEdUp.Enabled = False
            rptEdDown.Enabled = False
        End If

        ' Adjust width if we need a scroll bar or not.
        If lsvEd.Items.Count > 9 Then
            lsvEd.Width = Me.pnlEdSize.Width + 25
        Else
            lsvEd.Width = Me.pnlEdSize.Width
        End If


        ' If employee updates aren't allowed, disable the editing buttons.
        If _canEdit = False Then
            ' These override the enables set above. btnEdAdd is only ever disabled here, never
            ' re-enabled.
            btnEdAdd.Enabled = False
            btnEdDelete.Enabled = False
            rptEdUp.Enabled = False
            rptEdDown.Enabled = False
        End If
    End Sub

    ' R E P O R T   E D   M O V E   U P
    ' Move education line UP one place.
    Private Sub MoveSelectedUp() Handles rptEdUp.Click
        If lsvEd.SelectedItems.Count = 0 Then Exit Sub
        Dim vdx As Integer
        vdx = lsvEd.SelectedItems(0).Index
        If vdx < 0 Then Exit Sub
        Dim newItem As Windows.Forms.ListViewItem = _
          lsvEd.SelectedItems(0)
        vdx -= 1
        If vdx >= 0 Then
            ' The row is removed and inserted one place higher, and its record goes just before
            ' the record of the row it passed, so EdAL keeps the listview order.
            lsvEd.Items.RemoveAt(lsvEd.SelectedItems(0).Index)
            lsvEd.Items.Insert(vdx, newItem)
            lsvEd.Items(vdx).Selected = True
            MoveEdRecord(newItem, lsvEd.Items(vdx + 1), 0)
        Else
            ' The row is already at the top.
            vb.Beep()
        End If
        _earningsChanged = True
    End Sub
    ' R E P O R T  E D    M O V E   D O W N
    ' Move education line down one place.
    Private Sub MoveSelectedDown() Handles rptEdDown.Click
        If lsvEd.SelectedItems.Count = 0 Then Exit Sub
        Dim vdx As Integer
        vdx = lsvEd.SelectedItems(0).Index
        If vdx < 0 Then Exit Sub
        Dim newItem As Windows.Forms.ListViewItem = lsvEd.SelectedItems(0)
        vdx += 1
        ' The last valid index is Count - 1, so the bottom row cannot move down.
        If vdx <= lsvEd.Items.Count - 1 Then
            lsvEd.Items.RemoveAt(lsvEd.SelectedItems(0).Index)
            lsvEd.Items.Insert(vdx, newItem)
            lsvEd.Items(vdx).Selected = True
            MoveEdRecord(newItem, lsvEd.Items(vdx - 1), 1)
        Else
            vb.Beep()
        End If
        _earningsChanged = True
    End Sub

    ' M O V E   E D   R E C O R D
    ' Puts the record of a moved row just before (after = 0) or after (after = 1) the record of
    ' the row it passed. Column 3 of each row holds its record's IdTemp.
    Private Sub MoveEdRecord(ByVal moved As Windows.Forms.ListViewItem, _
      ByVal passed As Windows.Forms.ListViewItem, ByVal after As Integer)
        Dim movedEd As EducationRecord = Nothing
        Dim passedEd As EducationRecord = Nothing
        For Each edL As EducationRecord In _employee.EdAL
            If edL.IdTemp = CInt(moved.SubItems(3).Text) Then movedEd = edL
            If edL.IdTemp = CInt(passed.SubItems(3).Text) Then passedEd = edL
        Next
        _employee.EdAL.Remove(movedEd)
        _employee.EdAL.Insert(_employee.EdAL.IndexOf(passedEd) + after, movedEd)
    End Sub

#End Region

#Region " Retirement "

    ' When a retirement field changes, mark it as changed.
    Private Sub OnValueChanged( _
      ByVal sender As Object, ByVal e As EventArgs) _
      Handles txtRetireAccount.TextChanged, dtpRetireEnrollment.ValueChanged, dtpRetireEligible.ValueChanged
        ' _isFormatting is the flag raised by any change to the retirement fields.
        _isFormatting = True
    End Sub

    ' Tab to next control on Enter.
    Private Sub OnKeyPressTabOnEnter(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.KeyPressEventArgs) _
      Handles txtRetireAccount.KeyPress, dtpRetireEnrollment.KeyPress, dtpRetireEligible.KeyPress
        ' Character 13 is Enter. It becomes a Tab only when the user setting asks for it.
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter = True Then
            cGen.SendTab()
            ' Marking it handled keeps the Enter from reaching the control.
            e.Handled = True
        End If
    End Sub

    ' Proper case the retirement account.
    Private Sub OnRetireAccountValidating(ByVal sender As Object, _
      ByVal e As System.ComponentModel.CancelEventArgs) _
      Handles txtRetireAccount.Validating
        ' Proper casing applies only while IsClosing is set and the auto-capitals setting is on.
        If IsClosing AndAlso AppState.User.Setting_AutoCapitals = True Then
            CType(sender, TextBox).Text = cGen.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

#End Region

#Region " Termination "

    ' When a termination field changes, mark the termination information as
    ' having been changed.
    Private Sub OnTerminationCheckedChanged( _
      ByVal sender As Object, ByVal e As EventArgs) _
      Handles chkTermination.CheckedChanged
        ' The date and reason can only be edited while the box is checked. Their values are kept
        ' when it is unchecked.
        lblTerminationDate.Enabled = chkTermination.Checked
        dtpTerminationDate.Enabled = chkTermination.Checked
        lblTerminationReason.Enabled = chkTermination.Checked
        txtTerminationReason.Enabled = chkTermination.Checked
        _detailsChanged = True
    End Sub

    Private Sub OnTerminationDetailChanged( _
      ByVal sender As Object, ByVal e As EventArgs) _
      Handles txtTerminationReason.TextChanged, dtpTerminationDate.ValueChanged
        _detailsChanged = True
    End Sub

#End Region

End Class
End Namespace
