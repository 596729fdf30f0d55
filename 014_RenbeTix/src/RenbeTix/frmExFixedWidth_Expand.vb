' Lets the user set fixed-width export options for one export category: whether fixed width is on,
' the maximum record length, a start position for each report column, and right-alignment with a
' maximum length for amounts, hours and rates. Load reads the stored settings for the category
' chosen in the constructor, and SaveFixedWidth writes them back under the same keys. Before the
' form is shown, RpItemAL must be set and FillGrid or GetHeaderWidth called, because every grid
' pass walks that list. Each grid row is one active item whose ColNumber matches a DropBox on the
' header panel, in list order. Positions are kept in each item's Id: they are shifted to 1-based
' for editing and back to 0-based on a successful save.
#Region "Imports"
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
#End Region

Namespace RenbeTix
Public Class frmExFixedWidth_Expand

#Region " Declarations "
    ''' <summary>
    ''' Items whose Id holds a column's start position; FillNum and SaveFixedWidth change these Ids
    ''' directly.
    ''' </summary>
    Private mRpItemAL As ArrayList
    ''' <summary>
    ''' Only items with a matching DropBox on this panel get a grid row, so it decides both the row
    ''' count and the row order.
    ''' </summary>
    Private mHeaderPanel As Panel
    ''' <summary>
    ''' Source and target of every setting read on load and written on save.
    ''' </summary>
    Private mExport As Reports.ExportProfile
    ''' <summary>
    ''' Picks the key suffix, Py for Masterfile and Pa for Project; any other value reads and writes
    ''' no settings.
    ''' </summary>
    Private mExCategory As ExCategory

    ''' <summary>
    ''' False until FillNum runs, so the +1 shift of Ids is done once; later fills show Ids as they
    ''' are.
    ''' </summary>
    Private mFilledGrid As Boolean = False
    ''' <summary>
    ''' Set only after a save passes validation, so closing the form any other way leaves it False.
    ''' </summary>
    Private mOKToSave As Boolean = False
    ''' <summary>
    ''' After FillNum this is ColNumber + 1 of the last matched item, and the range error message
    ''' quotes it as the column count.
    ''' </summary>
    Private mColCount As Integer
#End Region

#Region " Methods "
    ''' <summary>
    ''' Keeps references to the export profile and header panel rather than copying them.
    ''' </summary>
    Friend Sub New(ByVal ex As Reports.ExportProfile, ByVal category As ExCategory, ByVal pnlHeader As Panel)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mHeaderPanel = pnlHeader
        mExport = ex
        mExCategory = category

        ' Sizes the form to end 50 pixels below the OK button.
        Me.Height = btnOK.Top + btnOK.Height + 50
    End Sub
#End Region

#Region " Form Events "
    ''' <summary>
    ''' Shared by the text box, checkbox and grid so Enter acts as Tab when the user's TabOnEnter
    ''' setting is on; the key is then marked handled so it is not processed again.
    ''' </summary>
    Private Sub txtMaxRecord_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtMaxRecord.KeyPress, ChkFixed.KeyPress, grd.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter = True Then
            cGen.SendTab() : e.Handled = True
        End If
    End Sub

    Private Sub frmExFixedWidth_Expand_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Column widths are 55, 140 and 55 parts of 260 of the grid width, so a 520-wide grid
        ' gives 110, 280 and 110.
        grd.Column(0).Alignment = ContentAlignment.MiddleLeft
        grd.Column(0).Text = "Column"
        grd.Column(0).Width = grd.Width * 55 / 260

        grd.Column(1).Alignment = ContentAlignment.MiddleLeft
        grd.Column(1).Text = "Field Header Item"
        grd.Column(1).Width = grd.Width * 140 / 260

        grd.Column(2).Alignment = ContentAlignment.MiddleLeft
        grd.Column(2).Text = "Position"
        grd.Column(2).Width = grd.Width * 55 / 260

        grd.ColumnCalc()

        'sets checkbox values to stored values
        Select Case mExCategory
            ' Stored lengths are one less than the spinner values: a stored 11 shows as 12, and
            ' SaveFixedWidth subtracts 1 again so values survive a load and save unchanged.
            Case ExCategory.Masterfile
                ChkFixed.Checked = mExport.ReadSetting("Use Fixed Width FilePy", "0")
                txtMaxRecord.Text = mExport.ReadSetting("Max Record LengthPy", "1")

                chkAmounts.Checked = mExport.ReadSetting("Align Right AmtPy", "0")
                chkHours.Checked = mExport.ReadSetting("Align Right HoursPy", "0")
                chkRate.Checked = mExport.ReadSetting("Align Right RatesPy", "0")

                'amounts
                nudAmounts.Value = CInt(mExport.ReadSetting("Max Amt LengthPy", "11")) + 1

                'hours
                nudHours.Value = CInt(mExport.ReadSetting("Max Hour LengthPy", "11")) + 1

                'rates
                nudRates.Value = CInt(mExport.ReadSetting("Max Rate LengthPy", "11")) + 1

            ' Same settings as Masterfile under the Pa keys, with the same +1 on lengths.
            Case ExCategory.Project
                chkAmounts.Checked = mExport.ReadSetting("Align Right AmtPa", "0")
                chkHours.Checked = mExport.ReadSetting("Align Right HoursPa", "0")
                chkRate.Checked = mExport.ReadSetting("Align Right RatesPa", "0")

                'amounts
                nudAmounts.Value = CInt(mExport.ReadSetting("Max Amt LengthPa", "11")) + 1

                'hours
                nudHours.Value = CInt(mExport.ReadSetting("Max Hour LengthPa", "11")) + 1

                'rates
                nudRates.Value = CInt(mExport.ReadSetting("Max Rate LengthPa", "11")) + 1

                ChkFixed.Checked = mExport.ReadSetting("Use Fixed Width FilePa", "0")
                txtMaxRecord.Text = mExport.ReadSetting("Max Record LengthPa", "1")
        End Select

        ' Same enabling rule as ChkFixed_CheckedChanged, applied here because setting Checked
        ' before the form is loaded may not reach that handler.
        If ChkFixed.Checked = True Then
            grd.Enabled = True
            lblMaxRecord.Enabled = True
            txtMaxRecord.Enabled = True
            grpAlign.Enabled = True
        Else
            grd.Enabled = False
            lblMaxRecord.Enabled = False
            txtMaxRecord.Enabled = False
            grpAlign.Enabled = False
        End If

        ' Spinner state follows each alignment checkbox only while the alignment group is enabled;
        ' otherwise the disabled group covers them.
        If grpAlign.Enabled = True Then
            If chkAmounts.Checked = True Then
                lblAmounts.Enabled = True
                nudAmounts.Enabled = True
            Else
                lblAmounts.Enabled = False
                nudAmounts.Enabled = False
            End If

            If chkHours.Checked = True Then
                lblHours.Enabled = True
                nudHours.Enabled = True
            Else
                lblHours.Enabled = False
                nudHours.Enabled = False
            End If

            If chkRate.Checked = True Then
                lblRates.Enabled = True
                nudRates.Enabled = True
            Else
                lblRates.Enabled = False
                nudRates.Enabled = False
            End If
        End If

    End Sub
#End Region

#Region "DataGrid Logic and members "
    ''' <summary>
    ''' Public entry point that just rebuilds the grid through FillGrid.
    ''' </summary>
    Public Sub GetHeaderWidth()
        FillGrid()
    End Sub

    ''' <summary>
    ''' First sets the row count and edit rules (only Position is editable), then fills text. The
    ''' first call goes to FillNum, which shifts Ids to 1-based; later calls go to FillText.
    ''' </summary>
    Public Sub FillGrid()
        Dim Counter As Integer = -1

        Dim ctl As Control
        Dim RpItem As clsRpItem
        ' Clearing first lets a rebuild drop rows for items that are no longer active or matched.
        grd.Clear()

        For Each RpItem In mRpItemAL
            With RpItem
                If .Status = Status.Active Then
                    ' One row is added per matching DropBox, so two DropBoxes sharing a ColNumber
                    ' give one item two rows.
                    For Each ctl In mHeaderPanel.Controls
                        If TypeOf (ctl) Is Controls.DropBox Then
                            If CType(ctl, Controls.DropBox).ColNumber = .ColNumber Then
                                Counter += 1
                                grd.Rows = Counter + 1
                                grd.Row(Counter).Cell(0).EditStatus = EditStatus.ReadOnly
                                grd.Row(Counter).Cell(1).EditStatus = EditStatus.ReadOnly
                                grd.Row(Counter).Cell(2).EditStatus = EditStatus.Edittable
                            End If
                        End If
                    Next ctl
                End If
            End With
        Next RpItem

        If mFilledGrid = True Then
            FillText()
        Else
            FillNum()
        End If

    End Sub

    ''' <summary>
    ''' Fills the grid and adds 1 to each matched item's Id. An item at ColNumber 0 with Id 0 shows
    ''' as column 1, position 1.
    ''' </summary>
    Private Sub FillNum()
        mColCount = 0
        Dim Counter As Integer = -1
        Dim ctl As Control
        Dim RpItem As clsRpItem

        For Each RpItem In mRpItemAL
            With RpItem
                If .Status = Status.Active Then
                    For Each ctl In mHeaderPanel.Controls
                        If TypeOf (ctl) Is Controls.DropBox Then
                            If CType(ctl, Controls.DropBox).ColNumber = .ColNumber Then
                                Counter += 1
                                grd.Rows = Counter + 1

                                ' Columns are shown 1-based, so ColNumber 2 displays as 3.
                                mColCount = RpItem.ColNumber + 1

                                grd.Row(Counter).Cell(0).Text = mColCount
                                grd.Row(Counter).Cell(1).Text = .Title()
                                ' Changes the item itself, so a second call would shift it again;
                                ' mFilledGrid prevents this through FillGrid.
                                RpItem.Id += 1
                                grd.Row(Counter).Cell(2).Text = RpItem.Id
                            End If
                        End If
                    Next ctl
                End If
            End With
        Next RpItem

        mFilledGrid = True
        grd.Refresh()
    End Sub

    ''' <summary>
    ''' Redraws the grid from the items' current Ids without changing them; ColTextChanged calls it
    ''' after each edit.
    ''' </summary>
    Private Sub FillText()
        Dim Counter As Integer = -1
        Dim RpItem As clsRpItem

        Dim ctl As Control

        For Each RpItem In mRpItemAL
            With RpItem
                If .Status = Status.Active Then
                    For Each ctl In mHeaderPanel.Controls
                        If TypeOf (ctl) Is Controls.DropBox Then
                            If CType(ctl, Controls.DropBox).ColNumber = .ColNumber Then
                                Counter += 1
                                grd.Rows = Counter + 1

                                ' Same 1-based column number as FillNum, worked out directly here.
                                grd.Row(Counter).Cell(0).Text = RpItem.ColNumber + 1
                                grd.Row(Counter).Cell(1).Text = .Title

                                grd.Row(Counter).Cell(2).Text = RpItem.Id
                            End If
                        End If
                    Next ctl
                End If
            End With
        Next RpItem
        grd.Refresh()
    End Sub

    ''' <summary>
    ''' The edited grid row is matched to the item that filled that row, counting matched items in
    ''' the same order as FillText.
    ''' </summary>
    Private Sub ColTextChanged(ByVal Row As Integer, ByVal Col As Integer) Handles grd.EditComplete
        Dim TmpDrop As Control
        Dim NewId As Integer
        Dim IsNotNumeric As Boolean
        Dim CurrentText As String

        NewId = 0
        ' Reads the cell that was just edited; an empty cell is left as is and no Id is changed.
        CurrentText = grd.Row(Row).Cell(Col).Text

        If CurrentText = "" Then Exit Sub

        Dim RpItem As clsRpItem
        Dim Counter As Integer = -1
        ' Non-numeric text is replaced by "0", which then becomes the item's Id, so typing "abc"
        ' sets position 0.
        IsNotNumeric = aGrid_KeyPressEvent(Row, Col)
        If IsNotNumeric = True Then
            grd.Row(Row).Cell(Col).Text = "0"
        End If

        For Each RpItem In mRpItemAL
            With RpItem
                If .Status = Status.Active Then
                    For Each TmpDrop In mHeaderPanel.Controls
                        If TypeOf (TmpDrop) Is Controls.DropBox Then
                            If CType(TmpDrop, Controls.DropBox).ColNumber = .ColNumber Then
                                Counter += 1
                                ' Counter follows the same matching order as FillText, so it
                                ' reaches the edited row index only at the item that filled that
                                ' row.
                                If Row = Counter Then
                                    ' Reads the Position column whichever column was edited, since
                                    ' only that column can be edited.
                                    If IsNumeric(grd.Row(Row).Cell(2).Text) = True Then 'row
                                        .Id = CInt(grd.Row(Row).Cell(2).Text) 'row
                                    End If
                                    NewId = .Id
                                End If
                            End If
                        End If
                    Next TmpDrop
                End If
            End With
        Next

        ' Redraws so the grid shows the value stored in the item, such as the "0" after bad input.
        FillText()
    End Sub

    ''' <summary>
    ''' Returns True when the cell text is not numeric, which tells the caller to reset it.
    ''' </summary>
    Private Function aGrid_KeyPressEvent(ByVal Row As Integer, ByVal Col As Integer) As Boolean
        Dim P As String

        P = grd.Row(Row).Cell(Col).Text

        If Not IsNumeric(P) Then
            aGrid_KeyPressEvent = True
            Exit Function
        Else
            aGrid_KeyPressEvent = False
        End If

    End Function

#End Region

#Region " Properties "
    ''' <summary>
    ''' Must be set before any grid fill or save, since all of them iterate this list.
    ''' </summary>
    Property RpItemAL() As ArrayList
        Get
            Return mRpItemAL
        End Get
        Set(ByVal value As ArrayList)
            mRpItemAL = value
        End Set
    End Property

    ''' <summary>
    ''' Read after the form closes to see whether the settings were saved.
    ''' </summary>
    ReadOnly Property OKToSave() As Boolean
        Get
            Return mOKToSave
        End Get
    End Property
#End Region

#Region " Sub Procedures and Functions "

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SaveFixedWidth()
    End Sub

    ''' <summary>
    ''' Checks positions, then turns Ids back to 0-based, writes the settings and closes. Any failed
    ''' check exits early, so Ids stay 1-based, nothing is written and the form stays open.
    ''' </summary>
    Private Sub SaveFixedWidth()
        Dim ErMsg As String
        Dim ErHead As String
        Dim LastId As Integer = 0

        Dim ctl As Control
        Dim RpItem As clsRpItem

        ' A bad maximum length blocks saving only in fixed-width mode; otherwise it is quietly set
        ' to "1".
        If ChkFixed.Checked = True Then
            If Not IsNumeric(txtMaxRecord.Text) Then
                ErHead = "Invalid Maximum Record"
                ErMsg = "The maxium record length Must be numberic"
                MessageBox.Show(ErMsg, ErHead, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            If Not IsNumeric(txtMaxRecord.Text) Then
                txtMaxRecord.Text = "1"
            End If
        End If

        '1st. GET POSITIONS RIGHT - TEST FOR ASCENDING AND CORRECT RANGE
        For Each RpItem In mRpItemAL
            With RpItem
                If .Status = Status.Active Then 'row
                    For Each ctl In mHeaderPanel.Controls
                        If TypeOf (ctl) Is Controls.DropBox Then
                            If CType(ctl, Controls.DropBox).ColNumber = .ColNumber Then
                                If ChkFixed.Checked = True Then
                                    ' Positions must not go down in list order; equal positions
                                    ' pass. Ids 1, 5, 5 pass, while 1, 5, 3 fails at 3.
                                    If LastId > .Id Then
                                        ErHead = "Value Out of Range"
                                        ErMsg = "There are " & mColCount & " columns. Each column's position must be filled in with a positive  " & vbCrLf & _
                                                "numeric number and all positions must be in ascending order. "
                                        MessageBox.Show(ErMsg, ErHead, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    ' With a maximum of 80, a position of 81 fails, while a
                                    ' position of 80 passes.
                                    If .Id > CInt(txtMaxRecord.Text) Then
                                        ErHead = "Value Out of Range"
                                        ErMsg = "Column " & (.ColNumber + 1) & "'s position is greater than the maxium record length."
                                        MessageBox.Show(ErMsg, ErHead, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If

                                    ' The first column must start at position 1, which becomes 0
                                    ' after the shift below.
                                    If .ColNumber = 0 Then
                                        If .Id <> 1 Then
                                            ErHead = "Invalid Position"
                                            ErMsg = "Column 1 must start with a position of 1."
                                            MessageBox.Show(ErMsg, ErHead, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                            Exit Sub
                                        End If
                                    End If

                                    LastId = .Id
                                End If
                            Else
                                ' With fixed width off no position checks run; only this reset to
                                ' 1 applies.
                                If Not IsNumeric(.Id) Then
                                    .Id = 1
                                End If
                            End If
                        End If
                    Next ctl
                End If
            End With
        Next RpItem

        '2cnd. MAKE IT BACK TO ARRAY POSTION 0
        For Each RpItem In mRpItemAL
            ' Runs for every matched item whether or not fixed width is on, undoing the +1 from
            ' FillNum. A position of 1 is stored as 0.
            With RpItem
                If .Status = Status.Active Then 'row
                    For Each ctl In mHeaderPanel.Controls
                        If TypeOf (ctl) Is Controls.DropBox Then
                            If CType(ctl, Controls.DropBox).ColNumber = .ColNumber Then
                                .Id -= 1
                            End If
                        End If 'row
                    Next ctl
                End If
            End With
        Next RpItem

        ' Writes the same keys that Load reads, with spinner values reduced by 1 to match the +1
        ' added there.
        Select Case mExCategory
            Case ExCategory.Masterfile
                mExport.WriteSetting("Use Fixed Width FilePy", ChkFixed.Checked)
                mExport.WriteSetting("Max Record LengthPy", txtMaxRecord.Text)

                mExport.WriteSetting("Max Amt LengthPy", CInt(nudAmounts.Value) - 1)
                mExport.WriteSetting("Max Hour LengthPy", CInt(nudHours.Value) - 1)
                mExport.WriteSetting("Max Rate LengthPy", CInt(nudRates.Value) - 1)

                mExport.WriteSetting("Align Right AmtPy", chkAmounts.Checked)
                mExport.WriteSetting("Align Right HoursPy", chkHours.Checked)
                mExport.WriteSetting("Align Right RatesPy", chkRate.Checked)

            Case ExCategory.Project

                mExport.WriteSetting("Use Fixed Width FilePa", ChkFixed.Checked)
                mExport.WriteSetting("Max Record LengthPa", txtMaxRecord.Text)

                mExport.WriteSetting("Max Amt LengthPa", CInt(nudAmounts.Value) - 1)
                mExport.WriteSetting("Max Hour LengthPa", CInt(nudHours.Value) - 1)
                mExport.WriteSetting("Max Rate LengthPa", CInt(nudRates.Value) - 1)

                mExport.WriteSetting("Align Right AmtPa", chkAmounts.Checked)
                mExport.WriteSetting("Align Right HoursPa", chkHours.Checked)
                mExport.WriteSetting("Align Right RatesPa", chkRate.Checked)

        End Select

        ' Set only after all checks pass and the settings are written.
        mOKToSave = True

        Me.Close()
    End Sub

    ''' <summary>
    ''' Everything but the fixed-width checkbox depends on it: turning it off disables the grid, the
    ''' maximum length and the alignment group.
    ''' </summary>
    Private Sub ChkFixed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkFixed.CheckedChanged
        If ChkFixed.Checked = True Then
            grd.Enabled = True
            lblMaxRecord.Enabled = True
            txtMaxRecord.Enabled = True
            grpAlign.Enabled = True
        Else
            grd.Enabled = False
            lblMaxRecord.Enabled = False
            txtMaxRecord.Enabled = False
            grpAlign.Enabled = False
        End If
    End Sub

#End Region

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    ''' <summary>
    ''' Marks F1 help as handled so it is not also processed elsewhere, then opens the same topic as
    ''' the Help button.
    ''' </summary>
    Private Sub frmExFixedWidth_Expand_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "ExExpand_Setup_FixedWidth")
    End Sub

    ''' <summary>
    ''' Each alignment checkbox enables its own label and spinner; the hours and rates handlers
    ''' below work the same way.
    ''' </summary>
    Private Sub chkAmounts_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAmounts.CheckedChanged
        If chkAmounts.Checked = True Then
            lblAmounts.Enabled = True
            nudAmounts.Enabled = True
        Else
            lblAmounts.Enabled = False
            nudAmounts.Enabled = False
        End If
    End Sub

    Private Sub chkHours_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHours.CheckedChanged
        If chkHours.Checked = True Then
            lblHours.Enabled = True
            nudHours.Enabled = True
        Else
            lblHours.Enabled = False
            nudHours.Enabled = False
        End If
    End Sub

    Private Sub chkRate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRate.CheckedChanged
        If chkRate.Checked = True Then
            lblRates.Enabled = True
            nudRates.Enabled = True
        Else
            lblRates.Enabled = False
            nudRates.Enabled = False
        End If
    End Sub
End Class
End Namespace
