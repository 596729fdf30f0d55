' Edits the report settings of a cCertifiedProject that the caller passes in: Load copies its
' values into the controls, and OK checks the title, then Save writes the controls back and calls
' the object's own Save. Choosing an entry in cboRecords fires cboRecords_SelectedIndexChanged,
' which refills cboIdDpJb from a database table; Save then reads that choice as IdDpJb. The form
' and the deduction setup dialog both work on the same project object held in mct. Enter can act
' as Tab, and text can be auto-capitalized, depending on user settings.
Option Strict On
Option Explicit On
Imports RenbeTix
Imports System.Data.OleDb
Namespace Reports
Partial Friend Class ProjectSetupForm
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Project being edited, set once in the constructor; Load and Save both read and write it
    ''' directly, so it must not be Nothing by the time the form loads.
    ''' </summary>
    Private mct As cCertifiedProject
    ''' <summary>
    ''' Marks txtTitle when OK is pressed with an empty title; txtTitle_KeyPress clears the mark on
    ''' the next key.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider
    '-Events---------------------------------------------------------------------------------------------
    Friend Sub New(ByVal def As cCertifiedProject)
        ' The controls must exist before mct is used, and Load reads mct only after the
        ' constructor returns.
        MyBase.New()
        InitializeComponent()
        '-Initialize Variables------------------------------------------------------------
        mct = def
    End Sub
    '----------------------------------------------------------------------------------------------------
    Private Sub frmRxTM_Certified_ProjSetup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '-Initialize Controls--------------------------------------------------------------
        '===Text===
        txtTitle.Text = mct.Title
        txtLocation.Text = mct.Location
        txtContract.Text = mct.Contract
        ' A Contractor value other than these two leaves both buttons unchecked, and Save then
        ' stores Unknown.
        If mct.Contractor = cCertifiedProject.ppProjectContractor.Contractor Then
            rdoContractor.Checked = True
        ElseIf mct.Contractor = cCertifiedProject.ppProjectContractor.SubContractor Then
            rdoSubcontractor.Checked = True
        End If
        '===cboRecords===
        cboRecords.DisplayMember = "Display"
        cboRecords.Items.Clear()
        ' Save casts these Ids straight to ppRecords, and cboRecords_SelectedIndexChanged branches
        ' on the same Ids 1 to 5, so an item added here needs a matching Case there.
        cboRecords.Items.Add(New cListItem("Include all income", 1))
        cboRecords.Items.Add(New cListItem("Include income for only one department", 2))
        cboRecords.Items.Add(New cListItem("Include income for only one job code", 3))
        cboRecords.Items.Add(New cListItem("Include income for only one job class", 4))
        cboRecords.Items.Add(New cListItem("Include income for only one job category", 5))
        For i As Integer = 0 To cboRecords.Items.Count - 1
            If CType(cboRecords.Items(i), cListItem).Id = mct.Records Then
                ' Setting SelectedIndex raises SelectedIndexChanged, which fills cboIdDpJb and
                ' preselects mct.IdDpJb.
                cboRecords.SelectedIndex = i
                Exit For
            End If
        Next i
        '===cboWork Class===
        cboWorkClass.Items.Clear()
        cboWorkClass.DisplayMember = "Display"
        cboWorkClass.Items.Add(New cListItem("Use Job Title", 1))
        ' Title indices 0 to 7 map to Ids 2 to 9 (Id = index + 2; index 3 gives Id 5), and Save
        ' casts the Id to ppWorkClass.
        cboWorkClass.Items.Add(New cListItem("Use " & clsCoCustom.LoadTitle(Support.cEnum.RecordCategory.DescrEm, 0), 2))
        cboWorkClass.Items.Add(New cListItem("Use " & clsCoCustom.LoadTitle(Support.cEnum.RecordCategory.DescrEm, 1), 3))
        cboWorkClass.Items.Add(New cListItem("Use " & clsCoCustom.LoadTitle(Support.cEnum.RecordCategory.DescrEm, 2), 4))
        cboWorkClass.Items.Add(New cListItem("Use " & clsCoCustom.LoadTitle(Support.cEnum.RecordCategory.DescrEm, 3), 5))
        cboWorkClass.Items.Add(New cListItem("Use " & clsCoCustom.LoadTitle(Support.cEnum.RecordCategory.DescrEm, 4), 6))
        cboWorkClass.Items.Add(New cListItem("Use " & clsCoCustom.LoadTitle(Support.cEnum.RecordCategory.DescrEm, 5), 7))
        cboWorkClass.Items.Add(New cListItem("Use " & clsCoCustom.LoadTitle(Support.cEnum.RecordCategory.DescrEm, 6), 8))
        cboWorkClass.Items.Add(New cListItem("Use " & clsCoCustom.LoadTitle(Support.cEnum.RecordCategory.DescrEm, 7), 9))
        cboWorkClass.Items.Add(New cListItem("Use Department", 10))
        cboWorkClass.Items.Add(New cListItem("Use Job Code", 11))
        cboWorkClass.Items.Add(New cListItem("Use Job Class", 12))
        cboWorkClass.Items.Add(New cListItem("Use Job Category", 13))
        For i As Integer = 0 To cboWorkClass.Items.Count - 1
            ' Ids are unique, so at most one item matches even without an early exit.
            If CType(cboWorkClass.Items(i), cListItem).Id = mct.WorkClass Then cboWorkClass.SelectedIndex = i
        Next i
        '===Checkboxes===
        chkSex.Checked = mct.IncludeSex
        chkRace.Checked = mct.IncludeRace
    End Sub
    '----------------------------------------------------------------------------------------------------
    Private Sub Save()
        '-Save properties-------------------------------------------------------------------
        '===Text===
        mct.Title = txtTitle.Text
        mct.Location = txtLocation.Text
        mct.Contract = txtContract.Text
        If rdoContractor.Checked = True Then
            mct.Contractor = cCertifiedProject.ppProjectContractor.Contractor
        ElseIf rdoSubcontractor.Checked = True Then
            mct.Contractor = cCertifiedProject.ppProjectContractor.SubContractor
        Else
            mct.Contractor = cCertifiedProject.ppProjectContractor.Unknown
        End If
        ' Relies on the cListItem Ids matching the ppRecords values one for one.
        mct.Records = CType(CType(cboRecords.SelectedItem, cListItem).Id, cCertifiedProject.ppRecords)
        ' With "Include all income" the list has been emptied, so nothing is selected and 0 is
        ' stored.
        If cboIdDpJb.SelectedIndex = -1 Then
            mct.IdDpJb = 0
        Else
            mct.IdDpJb = CType(cboIdDpJb.SelectedItem, cListItem).Id
        End If
        mct.WorkClass = CType(CType(cboWorkClass.SelectedItem, cListItem).Id, cCertifiedProject.ppWorkClass)
        mct.IncludeRace = chkRace.Checked
        mct.IncludeSex = chkSex.Checked
        mct.Save()
    End Sub
    '----------------------------------------------------------------------------------------------------
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        ' Trim makes a title of only spaces count as empty; the form stays open and nothing is
        ' saved.
        If txtTitle.Text.Trim = "" Then
            erp.SetError(txtTitle, "No Title")
            MessageBox.Show("You must enter a project title.", "No Title", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtTitle.Focus()
        Else
            ' Save must run before Close so the controls are read while the form still exists.
            Save() : Close()
        End If
    End Sub
    '----------------------------------------------------------------------------------------------------
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub
    '----------------------------------------------------------------------------------------------------
    Private Sub cboRecords_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRecords.SelectedIndexChanged
        ' cboIdDpJb is emptied first so items from the previously chosen table are not kept.
        Dim rs As OleDbDataReader : Dim sTable As String = ""
        cboIdDpJb.Items.Clear() : cboIdDpJb.DisplayMember = "Display"
        '-Determine Table-----------------------------------------------------------------
        Dim enable As Boolean = False
        ' The flag is True only for Id 1 ("all income"), and in that case the second picker is
        ' disabled, not enabled.
        Select Case CType(cboRecords.SelectedItem, cListItem).Id
            Case 1 : enable = True
            Case 2 : sTable = "aDp" : lblIdDpJb.Text = "Department:"
            Case 3 : sTable = "aJ1" : lblIdDpJb.Text = "Job Code:"
            Case 4 : sTable = "aJ2" : lblIdDpJb.Text = "Job Class:"
            Case 5 : sTable = "aJ3" : lblIdDpJb.Text = "Job Category:"
        End Select
        If enable = True Then
            '===All Income===
            lblIdDpJb.Enabled = False : cboIdDpJb.Enabled = False
        Else
            '===Populate Combo Box=====================================================
            AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM " & sTable & " WHERE Status = " & 1 & " ORDER BY ListPosition"
            ' Uses the session connection's shared command, so the reader is closed right after
            ' the loop.
            rs = AppState.Session.Co.Cmd.ExecuteReader
            While rs.Read
                ' The row with Id 1 is never offered as a choice.
                If CType(rs("Id"), Integer) <> 1 Then
                    cboIdDpJb.Items.Add(New cListItem(CType(rs("Title"), String), CType(rs("Id"), Integer)))
                End If
            End While : rs.Close()
            '---------------------------------------------------------------------------
            If cboIdDpJb.Items.Count > 0 Then
                For i As Integer = 0 To cboIdDpJb.Items.Count - 1
                    ' Reselects the stored IdDpJb when it is in the list; if it is not (stored 7
                    ' but no row 7), the line after this loop falls back to index 0.
                    If CType(cboIdDpJb.Items(i), cListItem).Id = mct.IdDpJb Then
                        cboIdDpJb.SelectedIndex = i : Exit For
                    End If
                Next
                If cboIdDpJb.SelectedIndex = -1 Then cboIdDpJb.SelectedIndex = 0
                lblIdDpJb.Enabled = True : cboIdDpJb.Enabled = True
            Else
                ' No rows leaves nothing selected, so Save stores IdDpJb as 0.
                lblIdDpJb.Enabled = False : cboIdDpJb.Enabled = False
            End If
        End If
    End Sub
    '----------------------------------------------------------------------------------------------------
    Private Sub txtTitle_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress
        ' Any key typed in the title clears the "No Title" error mark.
        erp.SetError(txtTitle, "")
        ' Keys.Enter has the same value as the Enter character's code, so the check matches Enter
        ' presses. Marking the event handled keeps the Enter key from doing anything else.
        If Convert.ToInt32(eventArgs.KeyChar) = Keys.Enter And AppState.Session.User.Setting_TabOnEnter = True Then
            Support.cGen.SendTab() : eventArgs.Handled = True
        End If
    End Sub
    '----------------------------------------------------------------------------------------------------
    Private Sub Control_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboIdDpJb.KeyPress, cboWorkClass.KeyPress, chkRace.KeyPress, chkSex.KeyPress, cboRecords.KeyPress, rdoContractor.KeyPress, rdoSubcontractor.KeyPress, txtLocation.KeyPress, txtContract.KeyPress
        ' Same Enter-to-Tab rule as for the title, without the error reset.
        If Convert.ToInt32(eventArgs.KeyChar) = Keys.Enter And AppState.Session.User.Setting_TabOnEnter = True Then
            Support.cGen.SendTab() : eventArgs.Handled = True
        End If
    End Sub
    '----------------------------------------------------------------------------------------------------
    Private Sub txt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating, txtLocation.Validating, txtContract.Validating
        ' Runs as focus leaves each text box; when the user's auto-capitals setting is on, the
        ' text is replaced with the ProperNoun form, so Save stores the converted text.
        If AppState.Session.User.Setting_AutoCapitals = True Then CType(sender, TextBox).Text = Support.cGen.ProperNoun(CType(sender, TextBox).Text)
    End Sub
    '----------------------------------------------------------------------------------------------------
    Private Sub btnDedSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDedSetup.Click
        ' The deduction dialog gets the same mct object. Using disposes the dialog once it is
        ' closed.
        Using frm As New DeductionSetupForm(mct)
            frm.ShowDialog()
        End Using
    End Sub
    '----------------------------------------------------------------------------------------------------
    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
        CmdHelpClick()
    End Sub
    '----------------------------------------------------------------------------------------------------
    Private Sub frmRxTM_Certified_ProjSetup_HelpRequested(ByVal Sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops the default help handling, so F1 opens the same topic as
        ' the Help button.
        hlpevent.Handled = True : CmdHelpClick()
    End Sub
    '----------------------------------------------------------------------------------------------------
    Private Sub CmdHelpClick()
        ' Both help routes open this one topic, using the main form as the owner.
        Support.cGen.ShowHelpTopic(AppState.MainForm, "RpTM_Certified_Project")
    End Sub
End Class
End Namespace
