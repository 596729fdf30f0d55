' Shows a dialog asking what to do with an inactive or archived employee or Form 1099 recipient.
' The constructor stores the status, name and program mode, then calls Initialization, which sets
' the wording and pre-checks the option that keeps the current status. btnOK_Click sets
' ib_Answered and turns the checked option into a DialogResult. FormClosing runs on every close,
' including the one btnOK_Click starts, and keeps that result only when ib_Answered is set.
Imports RenbeTix.Support
Namespace N09S
''' <summary>
''' Reports the choice through DialogResult: OK means active, Retry inactive, Abort archive and
''' Cancel remove. Closed without OK (close box or Alt+F4), it gives Ignore, which the caller takes
''' as inactive.
''' </summary>
Public Class frmWizardEmInactive

    ''' <summary>
    ''' InitializeComponent must run first because Initialization writes to controls it creates, and
    ''' the fields must be set before Initialization reads them.
    ''' </summary>
    Friend Sub New(ByVal ae_AcStatus As cEnum.Status, ByVal as_Name As String, ByVal ae_Mode As cEnum.ProgramMode)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        ie_AcStatus = ae_AcStatus
        is_Name = as_Name
        ie_Mode = ae_Mode
        Initialization()

    End Sub

    Private ie_Mode As cEnum.ProgramMode
    Private ie_AcStatus As cEnum.Status
    Private is_Name As String
    ''' <summary>
    ''' Set only in btnOK_Click; FormClosing reads it to tell an OK answer from any other way of
    ''' closing.
    ''' </summary>
    Private ib_Answered As Boolean

    Private Sub Initialization()

        ' Places the dialog 200 pixels right of and below the main form's corner, so a main form
        ' at (50, 30) puts it at (250, 230).
        Me.Left = Payroll.AppSession.MainForm.Left + 200
        Me.Top = Payroll.AppSession.MainForm.Top + 200
        txtName.Text = is_Name

        ' Mode N09 uses employee wording; every other mode uses recipient wording with the same
        ' layout.
        If ie_Mode = cEnum.ProgramMode.N09 Then
            lblName.Text = "Employee Name:"
            ' Only Inactive and Archive set the caption and a default choice; any other status
            ' leaves the texts as InitializeComponent set them and checks no option here.
            Select Case ie_AcStatus
                Case RenbeTix.Support.cEnum.Status.Inactive
                    Me.Text = " Inactive Employee"
                    lblVerbiage.Text = "This employee is marked as inactive.  What would you like to do?"
                    rdoActive.Text = "Make this employee active in 2009."
                    rdoInactive.Text = "Leave this employee inactive in 2009."
                    ' Pre-checking the option that keeps the current status means pressing OK
                    ' without a change returns Retry here and Abort in the archive case.
                    rdoInactive.Checked = True
                    rdoArchive.Text = "Put this employee in the archive for 2009."
                    rdoRemove.Text = "Remove this employee for 2009."
                Case RenbeTix.Support.cEnum.Status.Archive
                    Me.Text = " Archived Employee"
                    lblVerbiage.Text = "This employee is archived.  What would you like to do?"
                    rdoActive.Text = "Make this employee active in 2009."
                    rdoInactive.Text = "Make this employee inactive in 2009."
                    rdoArchive.Text = "Leave this employee in the archive for 2009."
                    rdoArchive.Checked = True
                    rdoRemove.Text = "Remove this employee for 2009."

            End Select

        Else
            lblName.Text = "Recipient Name:"
            Select Case ie_AcStatus
                Case cEnum.Status.Inactive
                    Me.Text = " Inactive Form 1099 Recipient"
                    lblVerbiage.Text = "This recipient is marked as inactive.  What would yo like to do?"
                    rdoActive.Text = "Make this recipient active in 2009."
                    rdoInactive.Text = "Leave this recipient inactive in 2009."
                    rdoInactive.Checked = True
                    rdoArchive.Text = "Put this recipient in the archive for 2009."
                    rdoRemove.Text = "Remove this recipient for 2009."
                Case cEnum.Status.Archive
                    Me.Text = " Archived Form 1099 Recipient"
                    lblVerbiage.Text = "This recipient is archived.  What would you like to do?"
                    rdoActive.Text = "Make this recipient active in 2009."
                    rdoInactive.Text = "Make this recipient inactive in 2009."
                    rdoArchive.Text = "Leave this recipient in the archive for 2009."
                    rdoArchive.Checked = True
                    rdoRemove.Text = "Remove this recipient for 2009."

            End Select
        End If


    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ib_Answered = True
        ' Checked in order, so the first checked option wins; Else covers rdoRemove and any case
        ' where none of the first three is checked.
        If rdoActive.Checked = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ElseIf rdoInactive.Checked = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Retry
        ElseIf rdoArchive.Checked = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If

        ' Close raises FormClosing, but ib_Answered is already true, so the result chosen above
        ' survives.
        Me.Close()
    End Sub

    Private Sub frmWizardEmInactive_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The close box and Alt+F4 set Cancel, which the caller reads as remove; only OK answers.
        If Not ib_Answered Then Me.DialogResult = System.Windows.Forms.DialogResult.Ignore
    End Sub

    Private Sub frmWizardEmInactive_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops it from going further, then the "EmInactive" topic opens
        ' with the main form as owner.
        hlpevent.Handled = True
        RenbeTix.Support.cGen.ShowHelpTopic(Payroll.AppSession.MainForm, "EmInactive")
    End Sub
End Class
End Namespace
