' A dialog for editing one recipient's 1099 setup options for a single form type (MISC, DIV, INT
' or R). The constructor loads the record by id and shows only the panel for that type, moving it
' into the MISC panel's slot. Load copies the record's fields into the controls. OK copies them
' back and saves, while Cancel just closes. The form type and the loaded record are kept in the
' two fields and used by every later step.
Imports RenbeTix

Namespace Reports
Friend Class RecipientSetupForm2
    ''' <summary>
    ''' Chosen once in the constructor; it decides which panel, caption and fields Load and
    ''' SaveSettings handle.
    ''' </summary>
    Dim mFormType As Support.cEnum.Form1099Type
    ''' <summary>
    ''' Built once from the id. Load reads it and SaveSettings writes it, so nothing reaches storage
    ''' until lo.Save runs on OK.
    ''' </summary>
    Dim mRecord As Rc1099Record

    Friend Sub New(ByVal Form1099Type As Support.cEnum.Form1099Type, _
                   ByVal pId As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        mFormType = Form1099Type
        mRecord = New Rc1099Record(pId)

        ' A form type outside these four cases leaves every panel and the height as the designer
        ' set them.
        Select Case mFormType
            Case Is = Support.cEnum.Form1099Type.F1099_MISC
                ' The height is the panel's bottom plus a 50 pixel margin. For example, Top 40 and
                ' Height 200 gives 290.
                Me.Height = Me.pnlMISC.Top + Me.pnlMISC.Height + 50
                Me.pnlMISC.Visible = True
            Case Is = Support.cEnum.Form1099Type.F1099_DIV
                ' Each non-MISC panel is moved to the MISC panel's position first, so the same
                ' height rule fits whichever panel is shown.
                Me.pnlDIV.Location = Me.pnlMISC.Location
                Me.Height = Me.pnlDIV.Top + Me.pnlDIV.Height + 50
                Me.pnlDIV.Visible = True
            Case Is = Support.cEnum.Form1099Type.F1099_INT
                Me.InterestPanel.Location = Me.pnlMISC.Location
                Me.Height = Me.InterestPanel.Top + Me.InterestPanel.Height + 50
                Me.InterestPanel.Visible = True
            Case Is = Support.cEnum.Form1099Type.F1099_R
                Me.ResultsPanel.Location = Me.pnlMISC.Location
                Me.Height = Me.ResultsPanel.Top + Me.ResultsPanel.Height + 50
                Me.ResultsPanel.Visible = True
        End Select
    End Sub

    Private Sub RecipientSetupForm2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lo As Rc1099Record = Me.mRecord

        'Common
        Me.chkVoid.Checked = lo.CheckVoid
        Me.chkCorrected.Checked = lo.CheckCorrected
        Select Case mFormType
            Case Is = Support.cEnum.Form1099Type.F1099_MISC
                Me.Text = " Setup Form 1099-MISC"
                Me.chkMISC_2ndTIN.Checked = lo.Check2ndTIN
                Me.chkMISC_DirectSales.Checked = lo.MISC_DirectSales
            Case Is = Support.cEnum.Form1099Type.F1099_DIV
                Me.Text = " Setup Form 1099-DIV"
                Me.chkDIV_2ndTIN.Checked = lo.Check2ndTIN
            Case Is = Support.cEnum.Form1099Type.F1099_INT
                Me.Text = " Setup Form 1099-INT"
                Me.InterestSecondTinCheck.Checked = lo.Check2ndTIN
                Me.txtINT_RTN.Text = lo.INT_RTN
            Case Is = Support.cEnum.Form1099Type.F1099_R
                Me.Text = " Setup Form 1099-R"
                Me.chkR_TaxableNotDetermined.Checked = lo.R_CheckNotDetermined
                Me.chkR_TotalDistribution.Checked = lo.R_CheckTotalDistribution
                ' Amounts always show two decimals. The percent fields use their own patterns:
                ' "#0.0###" shows 7 as "7.0" and 12.5 as "12.5", and "0.00####" shows 12.5 as
                ' "12.50".
                Me.txtR_CapitalGain.Text = Format(lo.R_CapitalGain, "0.00")
                Me.txtR_Contributions.Text = Format(lo.R_Contributions, "0.00")
                Me.txtR_Appreciation.Text = Format(lo.R_Appreciation, "0.00")
                Me.txtR_Other.Text = Format(lo.R_Other, "0.00")
                Me.txtR_OtherPercent.Text = Format(lo.R_OtherPercent, "#0.0###")
                Me.txtR_PercentOfTotal.Text = Format(lo.R_PercentOfTotal, "0.00####")
                Me.txtR_TotalContribution.Text = Format(lo.R_TotalContribution, "0.00")
        End Select
        ' The recipient's display name comes from IdRc, formatted by the company's name format
        ' setting.
        Me.txtRecipient.Text = Recipient.FormatName(lo.IdRc, AppState.Company.NameFormat)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Saving happens before the result is set. If SaveSettings throws, the dialog is not
        ' closed with OK.
        Me.SaveSettings()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The record is only changed in SaveSettings, so Cancel leaves it untouched.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SaveSettings()
        Dim lo As Rc1099Record = Me.mRecord

        'Common
        lo.CheckVoid = Me.chkVoid.Checked
        lo.CheckCorrected = Me.chkCorrected.Checked
        Select Case mFormType
            Case Is = Support.cEnum.Form1099Type.F1099_MISC
                lo.Check2ndTIN = Me.chkMISC_2ndTIN.Checked
            Case Is = Support.cEnum.Form1099Type.F1099_DIV
                lo.Check2ndTIN = Me.chkDIV_2ndTIN.Checked
            Case Is = Support.cEnum.Form1099Type.F1099_INT
                lo.Check2ndTIN = Me.InterestSecondTinCheck.Checked
            Case Is = Support.cEnum.Form1099Type.F1099_R
                ' The 1099-R panel has no second-TIN checkbox, so the flag is always cleared for
                ' this form type.
                lo.Check2ndTIN = False
        End Select

        'MISC
        If mFormType = Support.cEnum.Form1099Type.F1099_MISC Then lo.MISC_DirectSales = Me.chkMISC_DirectSales.Checked

        'INT
        If mFormType = Support.cEnum.Form1099Type.F1099_INT Then lo.INT_RTN = Me.txtINT_RTN.Text

        'R
        If mFormType = Support.cEnum.Form1099Type.F1099_R Then
            lo.R_CheckNotDetermined = Me.chkR_TaxableNotDetermined.Checked
            lo.R_CheckTotalDistribution = Me.chkR_TotalDistribution.Checked
            ' Any text that IsNumeric rejects, such as a blank box, is saved as zero rather than
            ' raising an error.
            If IsNumeric(Me.txtR_CapitalGain.Text) Then lo.R_CapitalGain = CDec(Me.txtR_CapitalGain.Text) Else lo.R_CapitalGain = 0D
            If IsNumeric(Me.txtR_Contributions.Text) Then lo.R_Contributions = CDec(Me.txtR_Contributions.Text) Else lo.R_Contributions = 0D
            If IsNumeric(Me.txtR_Appreciation.Text) Then lo.R_Appreciation = CDec(Me.txtR_Appreciation.Text) Else lo.R_Appreciation = 0D
            If IsNumeric(Me.txtR_Other.Text) Then lo.R_Other = CDec(Me.txtR_Other.Text) Else lo.R_Other = 0D
            If IsNumeric(Me.txtR_OtherPercent.Text) Then lo.R_OtherPercent = CDec(Me.txtR_OtherPercent.Text) Else lo.R_OtherPercent = 0D
            If IsNumeric(Me.txtR_PercentOfTotal.Text) Then lo.R_PercentOfTotal = CDec(Me.txtR_PercentOfTotal.Text) Else lo.R_PercentOfTotal = 0D
            If IsNumeric(Me.txtR_TotalContribution.Text) Then lo.R_TotalContribution = CDec(Me.txtR_TotalContribution.Text) Else lo.R_TotalContribution = 0D
        End If

        ' Only the fields for the current form type were changed above. Every other field keeps
        ' the value it was loaded with.
        lo.Save()
    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txtR_Appreciation.KeyPress, txtR_CapitalGain.KeyPress, txtR_Contributions.KeyPress, _
    txtR_Other.KeyPress, txtR_OtherPercent.KeyPress, txtR_PercentOfTotal.KeyPress, _
    txtR_TotalContribution.KeyPress, chkR_TaxableNotDetermined.KeyPress, chkR_TotalDistribution.KeyPress, _
    txtINT_RTN.KeyPress, InterestSecondTinCheck.KeyPress, chkDIV_2ndTIN.KeyPress, _
    chkMISC_DirectSales.KeyPress, chkMISC_2ndTIN.KeyPress, _
    chkCorrected.KeyPress, chkVoid.KeyPress
        ' Enter (character 13) acts as Tab when the user's setting is on. Setting Handled stops
        ' the Enter key from reaching the control.
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter = True Then
            Support.cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs when one of the amount boxes loses focus. For example, "1234.5" becomes "1234.50" and
    ''' "abc" becomes "0.00". txtR_OtherPercent has its own handler below.
    ''' </summary>
    Private Sub Amount_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtR_Appreciation.Validating, txtR_CapitalGain.Validating, txtR_Contributions.Validating, txtR_Other.Validating, txtR_PercentOfTotal.Validating, txtR_TotalContribution.Validating
        Dim lo As TextBox = CType(sender, TextBox)
        If IsNumeric(lo.Text) Then
            lo.Text = Format(CDec(lo.Text), "0.00")
        Else
            lo.Text = "0.00"
        End If
    End Sub

    Private Sub OtherPercent_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtR_OtherPercent.Validating
        If IsNumeric(Me.txtR_OtherPercent.Text) Then
            ' This pattern has no forced decimal, so 12 shows as "12" here even though Load shows
            ' it as "12.0". Likewise 12.50 becomes "12.5".
            Me.txtR_OtherPercent.Text = Format(CDec(Me.txtR_OtherPercent.Text), "#0.####")
        Else
            Me.txtR_OtherPercent.Text = "0.0"
        End If
    End Sub


    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.ShowHelp()
    End Sub

    Private Sub Form_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the request handled stops the default help processing, so F1 and the Help button
        ' both open the same topic.
        e.Handled = True
        Me.ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Opens the shared setup topic with the main form as owner. The topic is the same for all
        ' four form types.
        Support.cGen.ShowHelpTopic(AppState.MainForm, "RpTX1099_Form1099_Setup")
    End Sub

End Class
End Namespace
