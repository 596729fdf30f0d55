' Splits one pay record's compensation across jobs: each job is tagged by three lookup lists and
' carries its own compensation components. One job at a time sits in the editor, made of the three
' combos and CompensationGrid, and is held in the udtJob field. Committed jobs are kept in alsJb
' and shown in JobList, where each row keeps the job's Index in its fifth subitem so it can be
' found again. Committing moves the editor job into alsJb with a fresh Index and loads a new
' default job; Edit moves a listed job back into the editor. Saving rebuilds the pay record's Jobs
' from alsJb and closes the form.
Namespace RenbeTix
Public Class frmPaJbMod

#Region " New Definitions "

    ''' <summary>
    ''' Highest job Index seen so far, whether loaded or assigned. mJobChange increments it to
    ''' number each newly committed job, so loaded jobs with Index 3 and 7 make the next commit 8.
    ''' With no loaded jobs it starts at 0, so the first commit gets 1.
    ''' </summary>
    Private lngMaxIndex As Int32
    ''' <summary>
    ''' The pay record being edited. Its Jobs list is read on load and replaced only in mSave, so
    ''' closing through Cancel leaves it as it was.
    ''' </summary>
    Private udtPaFile As Reports.PayRecord
    ''' <summary>
    ''' Committed jobs, excluding the one currently in the editor. The total and the default-job
    ''' remainders are computed from these.
    ''' </summary>
    Private alsJb As New ArrayList
    ''' <summary>
    ''' Job shown in the editor. It is assigned only in mSetGridValues, so every path that loads a
    ''' job into the grid also makes it the current editor job.
    ''' </summary>
    Private udtJob As Reports.PayJob

    Friend Sub New(ByVal NewPaFile As Reports.PayRecord)
        MyBase.New()
        Me.InitializeComponent()
        Me.udtPaFile = NewPaFile
        Me.txtRecipient.Text = Reports.Recipient.uGetName(Me.udtPaFile.IdRc, Reports.AppState.Company.NameFormat)
        Me.txtPayDate.Text = Format(Me.udtPaFile.PayDate, Reports.AppState.Company.DateFormat)
        Me.JobList.Width = Me.pnlSize.Width
        ' The ratios scale the columns to the panel width. At width 588 they give 160, 160, 160
        ' and 85, summing a little under the full width; the fifth subitem, which holds the Index,
        ' gets no width here.
        Me.JobList.Columns(0).Width = CInt(Me.JobList.Width * 0.272108843537415)
        Me.JobList.Columns(1).Width = CInt(Me.JobList.Width * 0.272108843537415)
        Me.JobList.Columns(2).Width = CInt(Me.JobList.Width * 0.272108843537415)
        Me.JobList.Columns(3).Width = CInt(Me.JobList.Width * 0.1445578231292517)
    End Sub

#End Region

#Region " New Form Load "

    Private Sub NewFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim I As Int32
        Dim intColWidth As Int32
        Dim cmdList As System.Data.OleDb.OleDbCommand
        Dim dtrList As System.Data.OleDb.OleDbDataReader
        Dim udtJob As Reports.PayJob


#Region " Set Up Grid "

        ' The grid columns are also sized as fractions of the grid width. At width 790 they come
        ' to 370, 120, 120 and 140.
        intColWidth = CompensationGrid.Width
        CompensationGrid.Column(0).Width = CInt(intColWidth * 0.46835443037974683)
        CompensationGrid.Column(0).Alignment = ContentAlignment.MiddleLeft
        CompensationGrid.Column(0).Text = "Compensation"
        CompensationGrid.Column(1).Width = CInt(intColWidth * 0.15189873417721519)
        CompensationGrid.Column(1).Alignment = ContentAlignment.MiddleLeft
        CompensationGrid.Column(1).Text = "Hours"
        CompensationGrid.Column(2).Width = CInt(intColWidth * 0.15189873417721519)
        CompensationGrid.Column(2).Alignment = ContentAlignment.MiddleLeft
        CompensationGrid.Column(2).Text = "Rate"
        CompensationGrid.Column(3).Width = CInt(intColWidth * 0.17721518987341772)
        CompensationGrid.Column(3).Alignment = ContentAlignment.MiddleRight
        CompensationGrid.Column(3).Text = "Amount"
        CompensationGrid.ColumnCalc()

#End Region

#Region " Fill Drop Down Lists "

        ' One command object is reused for all three lookups, and each reader is closed before the
        ' next ExecuteReader on the same connection.
        cmdList = New System.Data.OleDb.OleDbCommand
        cmdList.Connection = Reports.AppState.Company.Connection

        cmdList.CommandText = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
        dtrList = cmdList.ExecuteReader
        Me.JobCodeCombo.DisplayMember = "Display"
        Do While dtrList.Read = True
            ' Each item keeps the row Id beside its Title, and mSetJobFields and mJobChange match
            ' on that Id.
            Me.JobCodeCombo.Items.Add(New cListItem(CType(dtrList("Title"), String), CType(dtrList("Id"), Int32)))
        Loop
        dtrList.Close()

        cmdList.CommandText = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
        dtrList = cmdList.ExecuteReader
        Me.JobClassCombo.DisplayMember = "Display"
        Do While dtrList.Read = True
            Me.JobClassCombo.Items.Add(New cListItem(CType(dtrList("Title"), String), CType(dtrList("Id"), Int32)))
        Loop
        dtrList.Close()

        cmdList.CommandText = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
        dtrList = cmdList.ExecuteReader
        Me.JobCategoryCombo.DisplayMember = "Display"
        Do While dtrList.Read = True
            Me.JobCategoryCombo.Items.Add(New cListItem(CType(dtrList("Title"), String), CType(dtrList("Id"), Int32)))
        Loop
        dtrList.Close()

#End Region

#Region " Fill Job Costing Array List with Default Jobs "

        Me.alsJb.Clear()
        ' With no saved jobs, the editor starts with a default job. It is built while alsJb is
        ' still empty, so nothing is subtracted from it.
        If Me.udtPaFile.Jobs.Count = 0 Then
            Call Me.mSetJobFields(Me.mDefaultJob)
        Else
            For Each udtJob In Me.udtPaFile.Jobs
                ' The highest loaded Index is tracked so that jobs committed later never reuse an
                ' existing Index.
                If udtJob.Index > Me.lngMaxIndex Then Me.lngMaxIndex = udtJob.Index
                Me.alsJb.Add(New Reports.PayJob(udtJob))
            Next
            For I = 0 To Me.alsJb.Count - 1
                udtJob = CType(Me.alsJb(I), Reports.PayJob)
                udtJob.Recalculate()
                If I = 0 Then
                    Call Me.mSetJobFields(udtJob)
                Else
                    Call Me.mListAdd(udtJob)
                End If
            Next
            ' The first job was loaded into the editor rather than the list. Removing it from
            ' alsJb keeps it from being counted twice, once there and once as the editor job, in
            ' mShowTotal.
            Me.alsJb.RemoveAt(0)
        End If

#End Region

        Me.mShowTotal()
        ' A combo is enabled only when it offers more than one choice, because with one item or
        ' none there is nothing for the user to pick.
        Me.JobCodeCombo.Enabled = (Me.JobCodeCombo.Items.Count > 1)
        Me.JobCodeLabel.Enabled = (Me.JobCodeCombo.Items.Count > 1)
        Me.JobClassCombo.Enabled = (Me.JobClassCombo.Items.Count > 1)
        Me.JobClassLabel.Enabled = (Me.JobClassCombo.Items.Count > 1)
        Me.JobCategoryCombo.Enabled = (Me.JobCategoryCombo.Items.Count > 1)
        Me.JobCategoryLabel.Enabled = (Me.JobCategoryCombo.Items.Count > 1)
        Call Me.mSetInitialFocus()

    End Sub

    ''' <summary>
    ''' Focus goes to the first enabled combo in tab order. When all three are disabled, it falls
    ''' back to the grid.
    ''' </summary>
    Private Sub mSetInitialFocus()
        If Me.JobCodeCombo.Enabled Then
            Call Me.JobCodeCombo.Focus()
        ElseIf Me.JobClassCombo.Enabled Then
            Call Me.JobClassCombo.Focus()
        ElseIf Me.JobCategoryCombo.Enabled Then
            Call Me.JobCategoryCombo.Focus()
        Else
            Call CompensationGrid.Focus()
        End If
    End Sub

#End Region

#Region " Default Grid Job "

    ''' <summary>
    ''' Builds a fresh job for the pay record. For Miscellaneous and SalaryPercent components, it
    ''' subtracts what committed jobs already carry for the same IdCoCmp and clamps at zero after
    ''' each subtraction. For example, 500 less 200 gives 300, and less a further 350 gives 0 rather
    ''' than -50. Call it only after the editor job has been committed, so its share is counted.
    ''' </summary>
    Private Function mDefaultJob() As Reports.PayJob
        Dim udtJob As New Reports.PayJob(Me.udtPaFile.Id, Me.udtPaFile.IdRc)
        Dim udtCmp As Reports.PayJobComponent
        Dim udtTmp As Reports.PayJobComponent
        Dim udtJbTmp As Reports.PayJob
        For Each udtCmp In udtJob.JbCmpAL
            Select Case udtCmp.Calculation
                Case RenbeTix.Support.cEnum.CmpCalculation.Miscellaneous, RenbeTix.Support.cEnum.CmpCalculation.SalaryPercent
                    For Each udtJbTmp In Me.alsJb
                        For Each udtTmp In udtJbTmp.JbCmpAL
                            If udtTmp.IdCoCmp = udtCmp.IdCoCmp Then
                                udtCmp.Amount -= udtTmp.Amount
                                If udtCmp.Amount < 0 Then udtCmp.Amount = 0
                            End If
                        Next
                    Next
            End Select
        Next
        udtJob.Recalculate()
        Return udtJob
    End Function

#End Region

#Region " Form Closing "

    Private Sub NewFormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Every close, whether through Save, Apply or Cancel, pops exactly one entry from the
        ' shared form stack.
        Call Reports.AppState.FormStack.Pop()
    End Sub

#End Region

#Region " Set Selected Job Fields "

    Private Sub mSetJobFields(ByVal udtJob As Reports.PayJob)
        Dim I As Int32

        For I = 0 To Me.JobCodeCombo.Items.Count - 1
            ' If no item matches the job's Id, the combo keeps its previous selection.
            If CType(Me.JobCodeCombo.Items(I), cListItem).Id = udtJob.IdJ1 Then
                Me.JobCodeCombo.SelectedIndex = I
                Exit For
            End If
        Next

        For I = 0 To Me.JobClassCombo.Items.Count - 1
            If CType(Me.JobClassCombo.Items(I), cListItem).Id = udtJob.IdJ2 Then
                Me.JobClassCombo.SelectedIndex = I
                Exit For
            End If
        Next

        For I = 0 To Me.JobCategoryCombo.Items.Count - 1
            If CType(Me.JobCategoryCombo.Items(I), cListItem).Id = udtJob.IdJ3 Then
                Me.JobCategoryCombo.SelectedIndex = I
                Exit For
            End If
        Next

#Region " Select Appropriate Grid Row Display "

        Dim udtCmp As Reports.PayJobComponent
        Dim I2 As Integer = -1
        ' The grid is rebuilt from scratch, one row per component, and the row count grows as each
        ' component is added.
        Call CompensationGrid.Clear()
        For Each udtCmp In udtJob.JbCmpAL
            I2 += 1
            CompensationGrid.Rows = I2 + 1
            CompensationGrid.Row(I2).Cell(0).Text = udtCmp.Title
            Select Case udtCmp.Calculation
                ' Hourly-style components take their input in the Hours cell. Miscellaneous
                ' components take it in the Amount cell. SalaryPercent rows have no editable cell
                ' here.
                Case RenbeTix.Support.cEnum.CmpCalculation.Hourly, RenbeTix.Support.cEnum.CmpCalculation.GrossFifty, RenbeTix.Support.cEnum.CmpCalculation.ReasonableComp
                    CompensationGrid.Row(I2).Cell(1).EditStatus = RenbeTix.Support.cEnum.EditStatus.EditNumber
                    CompensationGrid.Row(I2).Cell(2).EditStatus = RenbeTix.Support.cEnum.EditStatus.ProtectSkip
                    CompensationGrid.Row(I2).Cell(3).EditStatus = RenbeTix.Support.cEnum.EditStatus.SkipProtect
                Case RenbeTix.Support.cEnum.CmpCalculation.Miscellaneous
                    CompensationGrid.Row(I2).Cell(1).EditStatus = RenbeTix.Support.cEnum.EditStatus.SkipProtect
                    CompensationGrid.Row(I2).Cell(2).EditStatus = RenbeTix.Support.cEnum.EditStatus.SkipProtect
                    CompensationGrid.Row(I2).Cell(3).EditStatus = RenbeTix.Support.cEnum.EditStatus.EditNumber
                Case RenbeTix.Support.cEnum.CmpCalculation.SalaryPercent
                    CompensationGrid.Row(I2).Cell(1).EditStatus = RenbeTix.Support.cEnum.EditStatus.SkipProtect
                    CompensationGrid.Row(I2).Cell(2).EditStatus = RenbeTix.Support.cEnum.EditStatus.SkipProtect
                    CompensationGrid.Row(I2).Cell(3).EditStatus = RenbeTix.Support.cEnum.EditStatus.ProtectSkip
            End Select
            ' Column 4 holds the component's Index, and GridEditComplete uses it to map a grid row
            ' back to its component.
            CompensationGrid.Row(I2).Cell(4).Text = CStr(udtCmp.Index)
        Next

#End Region

#Region " Set Initial Grid Values "

        Call Me.mSetGridValues(udtJob)

#End Region

        CompensationGrid.EnterAtBottom = False

    End Sub

    Private Sub mSetGridValues(ByVal udtJob As Reports.PayJob)
        Me.udtJob = udtJob
        Dim I As Int32
        Dim udtCmp As Reports.PayJobComponent
        I = -1
        For Each udtCmp In Me.udtJob.JbCmpAL
            I += 1
            Select Case udtCmp.Calculation
                Case RenbeTix.Support.cEnum.CmpCalculation.Hourly, RenbeTix.Support.cEnum.CmpCalculation.GrossFifty, RenbeTix.Support.cEnum.CmpCalculation.ReasonableComp
                    ' The format keeps at least two decimals and shows up to six, so a rate of
                    ' 12.5 displays as 12.50 and 12.123456 keeps all six digits.
                    CompensationGrid.Row(I).Cell(1).Text = Format(udtCmp.Hours, "0.00####")
                    CompensationGrid.Row(I).Cell(2).Text = Format(udtCmp.Rate, "0.00####")
                    CompensationGrid.Row(I).Cell(3).Text = Format(udtCmp.Amount, "0.00")
                Case RenbeTix.Support.cEnum.CmpCalculation.Miscellaneous, RenbeTix.Support.cEnum.CmpCalculation.SalaryPercent
                    ' Fixed-amount components show only an Amount, and their Hours and Rate cells
                    ' are blanked.
                    CompensationGrid.Row(I).Cell(1).Text = ""
                    CompensationGrid.Row(I).Cell(2).Text = ""
                    CompensationGrid.Row(I).Cell(3).Text = Format(udtCmp.Amount, "0.00")
            End Select
        Next
        CompensationGrid.Refresh()
    End Sub

#End Region

#Region " Add Job to List "

    Private Sub mListAdd(ByVal udtJob As Reports.PayJob)
        Dim udtLsi As System.Windows.Forms.ListViewItem
        udtLsi = New System.Windows.Forms.ListViewItem
        udtLsi.SubItems(0).Text = udtJob.J1Title
        udtLsi.SubItems.Add(udtJob.J2Title)
        udtLsi.SubItems.Add(udtJob.J3Title)
        udtLsi.SubItems.Add(Format(udtJob.TotalAmount, "0.00"))
        udtLsi.SubItems.Add(CType(udtJob.Index, String))
        Me.JobList.Items.Add(udtLsi)
        Me.JobList.EnsureVisible(Me.JobList.Items.Count - 1)
    End Sub

#End Region

#Region " Grid Edit Complete "

    Private Sub GridEditComplete(ByVal CurrentRow As Int32, ByVal CurrentCol As Int32) Handles CompensationGrid.EditComplete
        Dim IdxNo As Int32
        Dim udtCmp As Reports.PayJobComponent
        Dim strTmp As String

        strTmp = CompensationGrid.Row(CurrentRow).Cell(4).Text
        ' A row with no Index in column 4 has no component behind it, so the edit is ignored.
        If strTmp = "" Then Exit Sub
        IdxNo = CType(strTmp, Int32)

        For Each udtCmp In Me.udtJob.JbCmpAL
            If udtCmp.Index = IdxNo Then
                Select Case udtCmp.Calculation
                    Case RenbeTix.Support.cEnum.CmpCalculation.GrossFifty, RenbeTix.Support.cEnum.CmpCalculation.Hourly, RenbeTix.Support.cEnum.CmpCalculation.ReasonableComp
                        If IsNumeric(CompensationGrid.Row(CurrentRow).Cell(1).Text) Then
                            ' Text that is not numeric is stored as 0 rather than rejected, so
                            ' clearing a cell zeroes that value.
                            udtCmp.Hours = CType(CompensationGrid.Row(CurrentRow).Cell(1).Text, Decimal)
                        Else
                            udtCmp.Hours = 0
                        End If
                        If IsNumeric(CompensationGrid.Row(CurrentRow).Cell(2).Text) Then
                            udtCmp.Rate = CType(CompensationGrid.Row(CurrentRow).Cell(2).Text, Decimal)
                        Else
                            udtCmp.Rate = 0
                        End If
                    Case RenbeTix.Support.cEnum.CmpCalculation.Miscellaneous, RenbeTix.Support.cEnum.CmpCalculation.SalaryPercent
                        If IsNumeric(CompensationGrid.Row(CurrentRow).Cell(3).Text) Then
                            udtCmp.Amount = CType(CompensationGrid.Row(CurrentRow).Cell(3).Text, Decimal)
                        Else
                            udtCmp.Amount = 0
                        End If
                End Select
                Exit For
            End If
        Next

        ' After one component changes, the job is recalculated and the whole grid is rewritten
        ' from the job. Derived amounts and the form total then reflect the new value.
        Me.udtJob.Recalculate()
        Call Me.mSetGridValues(Me.udtJob)
        Call Me.mShowTotal()

    End Sub

#End Region

#Region " Job Data Changed Check "

    ''' <summary>
    ''' Commits the editor job to the list only when it has a nonzero amount or hours, giving it a
    ''' new Index. A combo with no selected item leaves that job Id and title as they were.
    ''' </summary>
    Private Function mJobChange() As Boolean
        Dim udtl1 As cListItem

        If Me.udtJob.TotalAmount <> 0 Or Me.udtJob.TotalHours <> 0 Then
            udtl1 = CType(Me.JobCodeCombo.SelectedItem, cListItem)
            If udtl1 IsNot Nothing Then
                Me.udtJob.IdJ1 = udtl1.Id
                Me.udtJob.J1Title = udtl1.Display
            End If
            udtl1 = CType(Me.JobClassCombo.SelectedItem, cListItem)
            If udtl1 IsNot Nothing Then
                Me.udtJob.IdJ2 = udtl1.Id
                Me.udtJob.J2Title = udtl1.Display
            End If
            udtl1 = CType(Me.JobCategoryCombo.SelectedItem, cListItem)
            If udtl1 IsNot Nothing Then
                Me.udtJob.IdJ3 = udtl1.Id
                Me.udtJob.J3Title = udtl1.Display
            End If
            Me.lngMaxIndex += 1
            Me.udtJob.Index = Me.lngMaxIndex
            ' The editor object itself is added to alsJb, not a new one. Callers must load a
            ' different job into the editor before the user edits again, or edits would change the
            ' committed job.
            Me.alsJb.Add(Me.udtJob)
            Return True
        End If
        Return False
    End Function

#End Region

#Region " Show Total "

    Private Sub mShowTotal()
        Dim udtJob As Reports.PayJob
        Dim decTmp As Decimal = 0
        For Each udtJob In Me.alsJb
            decTmp += udtJob.TotalAmount
        Next
        decTmp += Me.udtJob.TotalAmount
        Me.txtTotal.Text = Format(decTmp, "0.00")
    End Sub

#End Region

#Region " Button Clicks "

    Private Sub cmdApply_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim udtJob As Reports.PayJob
        ' When the editor job has any amount or hours, it is committed and a new default job is
        ' loaded. The default is built after the commit so its remainders already exclude the
        ' committed amounts. An empty editor job instead saves and closes the form.
        If Me.mJobChange Then
            Call Me.mListAdd(Me.udtJob)
            udtJob = Me.mDefaultJob
            Call Me.mSetJobFields(udtJob)
            Call Me.mShowTotal()
            Call Me.JobCodeCombo.Focus()
        Else
            Call Me.mSave()
        End If
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        Call editItem()
    End Sub

    Private Sub editItem()
        Dim udtJob As Reports.PayJob = Nothing
        Dim intIndex As Int32
        If Me.JobList.SelectedItems.Count = 0 Then Exit Sub
        ' A non-empty editor job is committed before the selected one replaces it; an editor job
        ' with no amount and no hours is simply dropped.
        If Me.mJobChange Then
            Call Me.mListAdd(Me.udtJob)
        End If
        ' The selected row is found again in alsJb by the Index stored in its fifth subitem.
        intIndex = CType(Me.JobList.SelectedItems.Item(0).SubItems(4).Text, Int32)
        For Each udtJob In Me.alsJb
            If udtJob.Index = intIndex Then
                Me.JobList.Items.Remove(Me.JobList.SelectedItems.Item(0))
                ' Removing the job from alsJb while it sits in the editor keeps the total
                ' unchanged, since mShowTotal adds the editor job separately.
                Me.alsJb.Remove(udtJob)
                Exit For
            End If
        Next
        Call Me.mSetJobFields(udtJob)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnApply.Click
        Call Me.mSave()
    End Sub

#End Region

#Region " Save Changes "

    Private Sub mSave()
        Dim udtJob As Reports.PayJob
        ' The editor job is included in the saved list only if it has an amount or hours.
        Call Me.mJobChange()
        Call Me.udtPaFile.Jobs.Clear()
        For Each udtJob In Me.alsJb
            ' The pay record's jobs are replaced wholesale by new PayJob objects built from the
            ' committed list. AggregateHours then runs over that list.
            Me.udtPaFile.Jobs.Add(New Reports.PayJob(udtJob))
        Next
        Call Me.udtPaFile.AggregateHours()
        Me.Close()
    End Sub

#End Region

#Region " Key Pressed "

    Private Sub KeyPressed(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles JobCodeCombo.KeyPress, JobClassCombo.KeyPress, JobCategoryCombo.KeyPress
        ' Enter acts as Tab in the combos only when the user setting asks for it, and the key is
        ' then marked handled so the combo does not process it.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And Reports.AppState.User.Setting_TabOnEnter Then
            RenbeTix.Support.cGen.SendTab()
            e.Handled = True
        End If
    End Sub

#End Region

#Region " Set ListView Enable Status "

    Private Sub SetListViewEnableStatus(ByVal sender As Object, ByVal e As EventArgs) Handles JobList.Click, JobList.Enter
        ' Edit and Delete are enabled only while a JobList row is selected, and they are checked
        ' again when the list is clicked or entered.
        If Me.JobList.SelectedItems.Count > 0 Then
            Me.btnEdit.Enabled = True
            Me.btnDelete.Enabled = True
        Else
            Me.btnEdit.Enabled = False
            Me.btnDelete.Enabled = False
        End If
    End Sub

#End Region

#Region " Delete Item "

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim udtJob As Reports.PayJob
        Dim intIndex As Int32
        If Me.JobList.SelectedItems.Count = 0 Then Exit Sub
        intIndex = CType(Me.JobList.SelectedItems.Item(0).SubItems(4).Text, Int32)
        For Each udtJob In Me.alsJb
            If udtJob.Index = intIndex Then
                Me.JobList.Items.Remove(Me.JobList.SelectedItems.Item(0))
                Me.alsJb.Remove(udtJob)
                Exit For
            End If
        Next

        ' Only the total is refreshed. The editor job's default remainders are not recomputed for
        ' the deleted job.
        Call Me.mShowTotal()

    End Sub

#End Region

#Region " Disable Edit/Delete on GotFocus "

    ''' <summary>
    ''' Entering any other input control or button disables Edit and Delete, so they act only on a
    ''' selection made in the list.
    ''' </summary>
    Private Sub DisableEdits(ByVal sender As Object, ByVal e As EventArgs) Handles CompensationGrid.Enter, JobCodeCombo.Enter, JobClassCombo.Enter, JobCategoryCombo.Enter, btnApply.Enter, btnCancel.Enter, btnSave.Enter
        Me.btnEdit.Enabled = False
        Me.btnDelete.Enabled = False
    End Sub

#End Region

#Region " Display Help "

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call Me.mDisplayHelp()
    End Sub

    Private Sub btnHelp_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking F1 handled stops the request from reaching parent controls, so the same topic
        ' opens as with the Help button.
        hlpevent.Handled = True
        Call Me.mDisplayHelp()
    End Sub

    Private Sub mDisplayHelp()
        Call RenbeTix.Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "PaJbMod")
    End Sub

#End Region

#Region " Item Selected in List View "

    Private Sub lsv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles JobList.DoubleClick
        ' Double-clicking a row does the same as the Edit button.
        Call Me.editItem()

    End Sub

#End Region

End Class
End Namespace
