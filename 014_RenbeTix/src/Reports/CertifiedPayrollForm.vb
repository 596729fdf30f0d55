' Dialog that collects the parameters for a certified payroll report on one certified project. On
' load it fills its fields from the project and lists the distinct pay dates found in aPy rows
' with Status 1. OK writes every field back to the project, saves it, and opens a RecordSelectForm
' on the same project object. Closing pops AppState.FormStack, and OK pushes this form onto it.
Imports RenbeTix.Support

Namespace Reports
Friend Class CertifiedPayrollForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Certified project that is read on load and written on OK; the same instance is then handed
    ''' to RecordSelectForm.
    ''' </summary>
    Private mParent As RenbeTix.cCertifiedProject

    ''' <summary>
    ''' Centers the form horizontally over the main form, 20 pixels from the top; for example,
    ''' widths of 1000 and 400 give X = 300.
    ''' </summary>
    Friend Sub New(ByVal objParent As RenbeTix.cCertifiedProject)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        mParent = objParent

        ' Add any initialization after the InitializeComponent() call.
        Me.Location = New Point((AppState.MainForm.Width / 2) - (Width / 2), 20)
    End Sub

    Private Sub CertifiedPayrollForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        txtTitle.Text = mParent.Title
        dtpDateOfReport.Value = Today

        ' Get pay dates.
        With AppState.Session
            ' Sorting ascending puts the latest pay date last, which the selection below relies
            ' on.
            .Co.Cmd.CommandText = "SELECT DISTINCT PayDate FROM aPy WHERE Status = " & 1 & _
                " ORDER BY PayDate"
            Dim dtr As OleDb.OleDbDataReader = .Co.Cmd.ExecuteReader()

            cboPayDate.Items.Clear()
            ' Each item is a cListDate formatted with the company date format, and the combo shows
            ' its Display member.
            cboPayDate.DisplayMember = "Display"
            While dtr.Read
                cboPayDate.Items.Add(New cListDate(CDate(dtr("PayDate")), AppState.Company.DateFormat))
            End While
            dtr.Close()

            ' Preselects the latest pay date. With no pay dates, OK stays disabled, because
            ' btnOK_Click needs a selected cListDate.
            If cboPayDate.Items.Count > 0 Then
                cboPayDate.SelectedIndex = cboPayDate.Items.Count - 1
                btnOK.Enabled = True
            Else
                btnOK.Enabled = False
            End If
        End With

        ' Week ending comes from the saved Payroll "End Date" setting; when none is stored,
        ' today's date in MM/dd/yyyy is used.
        dtpWeekEnding.Value = cGen.SavedDate(AppState.Company.GetSetting("Payroll", "End Date", Format(Today, "MM/dd/yyyy")))
        ' Proposes the next payroll number; for example, LastPayroll 7 shows "8".
        txtNumber.Text = CStr(mParent.LastPayroll + 1)
        chkFinal.Checked = mParent.FinalPayroll
        chkIncludeCertification.Checked = mParent.IncludeCertification
        chkFringeProgram.Checked = mParent.FringeProgram
        chkFringeCash.Checked = mParent.FringeCash
        txtSignatoryName.Text = mParent.SignatoryName
        txtSignatoryTitle.Text = mParent.SignatoryTitle
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub CertifiedPayrollForm_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on every close, whether from Cancel or any other path.
        AppState.FormStack.Pop()
    End Sub

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        ' Set values in the certified project object.
        mParent.DateOfReport = dtpDateOfReport.Value
        ' SelectedItem is set here because OK is enabled only when the list has items and one was
        ' selected on load.
        mParent.PayDate = CType(cboPayDate.SelectedItem, cListDate).ListDate
        mParent.WeekEnding = dtpWeekEnding.Value
        mParent.FinalPayroll = chkFinal.Checked
        mParent.IncludeCertification = chkIncludeCertification.Checked
        mParent.FringeProgram = chkFringeProgram.Checked
        mParent.FringeCash = chkFringeCash.Checked
        mParent.SignatoryName = txtSignatoryName.Text
        mParent.SignatoryTitle = txtSignatoryTitle.Text
        ' Non-numeric text makes CInt raise an exception before Save runs. The number saved
        ' becomes LastPayroll, so the next opening proposes one higher.
        mParent.LastPayroll = CInt(txtNumber.Text)

        ' Save the certified project.
        mParent.Save()

        ' Create a new report object.
        Dim frm As New RecordSelectForm(mParent)
        ' The record selection form opens as an MDI child of the main form.
        frm.MdiParent = AppState.MainForm
        frm.Show()

        ' Unload this form
        AppState.FormStack.Push(Me)
    End Sub

    Private Sub chkIncludeCertification_CheckChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIncludeCertification.CheckedChanged
        ' Fringe and signatory fields are editable only while certification is included, but OK
        ' saves their values either way.
        grpFringe.Enabled = chkIncludeCertification.Checked
        grpSignatory.Enabled = chkIncludeCertification.Checked
    End Sub

    Private Sub CheckTab_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles dtpWeekEnding.KeyPress, dtpDateOfReport.KeyPress, cboPayDate.KeyPress, txtNumber.KeyPress, chkFinal.KeyPress, chkIncludeCertification.KeyPress, chkFringeProgram.KeyPress, chkFringeCash.KeyPress, txtSignatoryTitle.KeyPress, txtSignatoryName.KeyPress
        ' Character code 13 is Enter. Setting Handled stops the Enter key from reaching the
        ' control once it has been turned into a tab.
        If Convert.ToInt32(eventArgs.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            ' Enter key forces a tab.
            cGen.SendTab()
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub CheckProperNoun_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtSignatoryName.Validating, txtSignatoryTitle.Validating
        If AppState.User.Setting_AutoCapitals Then
            ' Rewrites the signatory text through cGen.ProperNoun as focus leaves the box, only
            ' when the user's AutoCapitals setting is on.
            CType(eventSender, TextBox).Text = cGen.ProperNoun(CType(eventSender, TextBox).Text)
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
        ' Pops up context-sensitive help, if available.
        ShowHelp()
    End Sub

    Private Sub CertifiedPayrollForm_HelpRequested(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops default help processing, so only the topic below is
        ' shown.
        eventArgs.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' The Help button and the help request both open this same topic.
        cGen.ShowHelpTopic(AppState.MainForm, "RpTM_Certified_Param")
    End Sub
End Class
End Namespace
