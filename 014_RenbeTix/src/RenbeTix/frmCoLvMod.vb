' Edits one CompensatoryLeave object handed to the constructor, which stores it and calls Display.
' Display sizes the form, fills the two calculation lists, copies the object's fields into the
' controls and enables them by the Modify_Records permission. Edits to the wired controls set a
' shared changed flag, which the closing handler reads to decide whether to offer a save. Save
' checks the title, writes the controls back into the object, calls its Save and records its Id,
' which the caller reads through the Id property after the dialog closes.
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports Reports

Namespace RenbeTix
Public Class frmCoLvMod

    ''' <summary>
    ''' Starts as the object's Id and is read again after each save, so a record that was added
    ''' reports its assigned Id through the Id property.
    ''' </summary>
    Dim mi_Id As Integer

    ''' <summary>
    ''' Filled in Display from the permission check; the accrual selection handler also reads it, so
    ''' overtime can only be enabled for a user who may edit.
    ''' </summary>
    Dim mb_AllowEdit As Boolean

    'Was a change made to the form?
    Dim mb_Changed As Boolean

    ''' <summary>
    ''' The object that Display reads from and Save writes into.
    ''' </summary>
    Dim moCoLv As CompensatoryLeave

#Region " Setup and Teardown "

    Public Sub New(ByVal ao_CoLv As CompensatoryLeave)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'Save a copy of the object that's being managed by this form
        moCoLv = ao_CoLv

        'Pull the id from the CoLv object
        mi_Id = moCoLv.Id

        Display()

    End Sub

#End Region

#Region " Sub Displays - Fills - Populates "

    Public Function Display() As Integer
        Dim iChild As Integer
        Dim iNonFormHeight As Integer

        ' Border plus title bar height, added back so the client area ends 25 pixels below the
        ' last visible control; e.g. Height 400 with ClientSize.Height 370 gives 30.
        iNonFormHeight = Me.Height - Me.ClientSize.Height

        With Me
            ' Tech support mode shows the group of raw fields and stretches the form to its
            ' bottom; otherwise the form is cut just below cboUse, hiding the group.
            If AppState.RegistrySettings.TechSupport = True Then
                grpTech.Visible = True
                .Height = grpTech.Top + grpTech.Height + iNonFormHeight + 25
            Else
                grpTech.Visible = False
                .Height = cboUse.Top + cboUse.Height + iNonFormHeight + 25
            End If

            ' An Id of 0 marks an object that has not been saved yet, so the caption reads as an
            ' add.
            If moCoLv.Id = 0 Then
                .Text = " Add a New Leave Type"
            Else
                .Text = " Modify a Leave Type"
            End If
        End With

        With cboAccrue
            .DisplayMember = "Display"

            ' Each item pairs the display string with the enum value as its Id; the selection
            ' loops below and Save both match on that Id, and the order here sets the list order.
            .Items.Add(New cListItem(LvEarnCalculationAsString(LvEarnCalculation.Standard), LvEarnCalculation.Standard))
            .Items.Add(New cListItem(LvEarnCalculationAsString(LvEarnCalculation.Pay), LvEarnCalculation.Pay))
            .Items.Add(New cListItem(LvEarnCalculationAsString(LvEarnCalculation.Certify), LvEarnCalculation.Certify))
            .Items.Add(New cListItem(LvEarnCalculationAsString(LvEarnCalculation.AccrueAnchor), LvEarnCalculation.AccrueAnchor))
            .Items.Add(New cListItem(LvEarnCalculationAsString(LvEarnCalculation.Anchor), LvEarnCalculation.Anchor))

        End With

        With cboUse
            .DisplayMember = "Display"

            .Items.Add(New cListItem(LvUseCalculationAsString(LvUseCalculation.Never), LvUseCalculation.Never))
            .Items.Add(New cListItem(LvUseCalculationAsString(LvUseCalculation.Standard), LvUseCalculation.Standard))
            .Items.Add(New cListItem(LvUseCalculationAsString(LvUseCalculation.LeaveStart), LvUseCalculation.LeaveStart))

        End With

        mb_AllowEdit = AppState.Permissions.Checked(UserPermission.Modify_Records)

        With moCoLv
            txtTitle.Text = .Title
            txtShortTitle.Text = .ShortTitle
            txtAbbreviation.Text = .Abbreviation

            ' Selects the entry whose Id equals the stored value; if none matches, this loop
            ' selects nothing. Setting SelectedIndex fires cboAccrue_OnSelectItem, which sets
            ' overtime enabling and marks the form changed, so the flag is reset below.
            For iChild = 0 To cboAccrue.Items.Count - 1
                If DirectCast(cboAccrue.Items(iChild), cListItem).Id = .EarnCalculation Then
                    cboAccrue.SelectedIndex = iChild
                    Exit For
                End If
            Next

            chkOvertime.Checked = .OvertimeFlag

            For iChild = 0 To cboUse.Items.Count - 1
                If DirectCast(cboUse.Items(iChild), cListItem).Id = .UseCalculation Then
                    cboUse.SelectedIndex = iChild
                    Exit For
                End If
            Next

            'tech support only
            txtId.Text = .Id
            ' The tech fields are filled even while hidden, because Save reads Status, RecordType
            ' and Anchor back from these boxes.
            txtStatus.Text = .Status
            txtAnchor.Text = .Anchor
            txtRecType.Text = .RecordType

        End With

        'Just set if the form has been changed to false
        mb_Changed = False

        'Set the enabled status of all controls in the form
        txtTitle.Enabled = mb_AllowEdit
        txtShortTitle.Enabled = mb_AllowEdit
        txtAbbreviation.Enabled = mb_AllowEdit
        cboAccrue.Enabled = mb_AllowEdit
        txtStatus.Enabled = mb_AllowEdit
        txtAnchor.Enabled = mb_AllowEdit
        txtRecType.Enabled = mb_AllowEdit
        btnOK.Enabled = mb_AllowEdit

        'Just set if the form has been changed to false
        mb_Changed = False

        ' Places the dialog 100 pixels right of and below the main form's top-left corner.
        Me.Location = New System.Drawing.Point(AppState.MainForm.Left + 100, AppState.MainForm.Top + 100)
    End Function

#End Region

#Region " Form Events "

    ''' <summary>
    ''' Prompts only when something changed. Yes keeps the form open if Save returns False (blank
    ''' title), Cancel keeps it open, and No or an unchanged form closes without asking.
    ''' </summary>
    Private Sub OnClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim i_Answer As DialogResult

        If mb_Changed Then
            i_Answer = MessageBox.Show("Do you want to save the changes?", "Leave Setup", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If i_Answer = DialogResult.Yes Then
                If Save() Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            ElseIf i_Answer = DialogResult.No Then
                e.Cancel = False
            ElseIf i_Answer = DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' A successful Save clears the changed flag, so the Close call here does not trigger the save
    ''' prompt in OnClosing again.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'Save the changes
        If Save() Then
            Me.Close()

            'Tell the calling object that we made a change and they
            'better refresh.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'No need to save anything, just close the form
        Me.Close()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub


#End Region

#Region " Object Events "

    ''' <summary>
    ''' One handler covers the text boxes and the overtime box, so any edit to them marks the form
    ''' as needing a save.
    ''' </summary>
    Private Sub Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAbbreviation.TextChanged, txtTitle.TextChanged, txtStatus.TextChanged, txtRecType.TextChanged, txtAnchor.TextChanged, txtShortTitle.TextChanged, chkOvertime.CheckedChanged
        mb_Changed = True
    End Sub

    ''' <summary>
    ''' Overtime applies only to the Certify earn calculation; for any other choice the box is
    ''' disabled, and for Certify it follows the edit permission.
    ''' </summary>
    Private Sub cboAccrue_OnSelectItem(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAccrue.SelectedIndexChanged
        If CType(CType(cboAccrue.SelectedItem, cListItem).Id, LvEarnCalculation) = LvEarnCalculation.Certify Then
            chkOvertime.Enabled = mb_AllowEdit
        Else
            chkOvertime.Enabled = False
        End If

        mb_Changed = True
    End Sub

#End Region

#Region " Auto Capitals Routines "

    Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating
        ' Recasing on Validating changes the text, which raises TextChanged and marks the form
        ' changed if the text differs.
        If AppState.User.Setting_AutoCapitals Then txtTitle.Text = ProperNoun(txtTitle.Text)
    End Sub
    Private Sub txtShortTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtShortTitle.Validating
        If AppState.User.Setting_AutoCapitals Then txtShortTitle.Text = ProperNoun(txtShortTitle.Text)
    End Sub
    Private Sub txtAbbreviation_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAbbreviation.Validating
        If AppState.User.Setting_AutoCapitals Then txtAbbreviation.Text = ProperNoun(txtAbbreviation.Text)
    End Sub

#End Region

#Region " Tab on Enter "

    Private Sub TabOnEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress, txtAbbreviation.KeyPress, txtShortTitle.KeyPress, chkOvertime.KeyPress, cboAccrue.KeyPress
        ' KeyChar 13 equals Keys.Enter; when the user's setting is on, Enter moves focus like Tab
        ' and the keystroke is swallowed.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And AppState.User.Setting_TabOnEnter Then
            SendTab()
            e.Handled = True
        End If
    End Sub

#End Region

#Region " Auto Select Text "

    Private Sub AutoSelectText(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.GotFocus, txtShortTitle.GotFocus, txtAbbreviation.GotFocus
        ' The cast relies on only TextBox controls being wired to this handler.
        CType(sender, TextBox).SelectAll()
    End Sub

#End Region

#Region " End User Methods "
    Private Function Save() As Boolean
        Dim s_Title As String

        ' The trimmed title is used for the blank check and the defaults below, while Title itself
        ' is stored as typed.
        s_Title = txtTitle.Text.Trim()
        If s_Title = "" Then
            MessageBox.Show("The title cannot be blank.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtTitle.Focus()
            Return False
        End If

        With moCoLv
            .Status = CInt(txtStatus.Text)
            .RecordType = CInt(txtRecType.Text)
            .Title = txtTitle.Text

            ' A blank short title defaults to the first 8 characters of the trimmed title, e.g.
            ' "Sick Leave Hours" gives "Sick Lea"; the length check keeps Substring from failing
            ' on shorter titles.
            If txtShortTitle.Text.Trim() = "" Then
                If s_Title.Length <= 8 Then
                    .ShortTitle = s_Title
                Else
                    .ShortTitle = s_Title.Substring(0, 8)
                End If
            Else
                .ShortTitle = txtShortTitle.Text
            End If

            ' A blank abbreviation defaults to the first 3 characters, e.g. "Sick Leave Hours"
            ' gives "Sic"; a title of 3 or fewer characters is used whole.
            If txtAbbreviation.Text.Trim() = "" Then
                If s_Title.Length <= 3 Then
                    .Abbreviation = s_Title
                Else
                    .Abbreviation = s_Title.Substring(0, 3)
                End If
            Else
                .Abbreviation = txtAbbreviation.Text
            End If

            .Anchor = CShort(txtAnchor.Text)
            .EarnCalculation = CType(DirectCast(cboAccrue.SelectedItem, cListItem).Id, LvEarnCalculation)
            .UseCalculation = CType(DirectCast(cboUse.SelectedItem, cListItem).Id, LvUseCalculation)
            .OvertimeFlag = chkOvertime.Checked

            ' The Id is read after the object's Save so a newly added record's Id reaches the Id
            ' property.
            .Save()
            mi_Id = .Id
        End With

        'We just saved, no changes as of this moment
        mb_Changed = False

        Return True
    End Function

    ''' <summary>
    ''' The id of the object added/modified
    ''' </summary>
    ReadOnly Property Id() As Integer
        Get
            Return mi_Id
        End Get
    End Property

#End Region

#Region " Help "

    Private Sub OnClick_Help(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowScreenHelp()
    End Sub
    ''' <summary>
    ''' Marking the event handled keeps F1 help from also being processed elsewhere, so only this
    ''' screen's topic is shown.
    ''' </summary>
    Private Sub OnRequest_Help(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowScreenHelp()
    End Sub
    Private Sub ShowScreenHelp()
        ' Opens the "CoLvMod" help topic with the main form as owner.
        ShowHelpTopic(AppState.MainForm, "CoLvMod")
    End Sub

#End Region

End Class
End Namespace
