' Lets the user view and edit transmitter details for state magnetic-media filing, plus the extra
' fields needed by one state-style identifier. The identifier passed to the constructor is kept in
' het and drives both halves of the dialog. On Load, the common fields are filled from
' cMM_XX_Transmitter getters, a media radio button is chosen, and one state panel is moved onto
' the form and filled. On OK, the same fields are written to the settings store under the "State
' Mag Media" section, and DialogResult is set. Validating handlers reformat and check the FEIN and
' postal code, and a shared KeyPress handler clears their error icons.
Imports RenbeTix.Support
Namespace RenbeTix
Partial Public Class frmMM_XX_TransmitterSetup
    Inherits System.Windows.Forms.Form


#Region " Class Level Variables "

    ''' <summary>
    ''' Set once in the constructor and read by both Load and OK. It decides whether the Internet
    ''' option exists, which panel is shown and which state-specific keys are saved, so load and
    ''' save always agree.
    ''' </summary>
    Private het As cEnum.RpIdentifier
    ''' <summary>
    ''' Shows error icons beside txtFEIN and txtPostalCode. The Validating handlers set them, and
    ''' Control_KeyPress clears them.
    ''' </summary>
    Private WithEvents erp As New System.Windows.Forms.ErrorProvider

#End Region

#Region " Constructors "

    ''' <summary>
    ''' The identifier must be stored here because Load runs only after construction and branches on
    ''' het. A form built with a different identifier shows and saves a different set of state
    ''' fields.
    ''' </summary>
    Public Sub New(ByVal ae_Identifier As cEnum.RpIdentifier)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        het = ae_Identifier


    End Sub

#End Region

#Region " Event Methods Main ( Form-Methods ) "

    ''' <summary>
    ''' Fills the common fields first, then the state-specific panel. Panels not chosen by the
    ''' Select Case keep their designer settings, so only the matching panel is made visible here.
    ''' </summary>
    Private Sub frmMM_XX_TransmitterSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' First load the master fields
        ' ****************************
        txtName.Text = cMM_XX_Transmitter.GetTransmitterName()
        txtFEIN.Text = cMM_XX_Transmitter.GetTransmitterFein()
        txtStreet.Text = cMM_XX_Transmitter.GetTransmitterStreet()
        txtCity.Text = cMM_XX_Transmitter.GetTransmitterCity()
        usrState.Text = cMM_XX_Transmitter.GetTransmitterState()
        txtPostalCode.Text = cMM_XX_Transmitter.GetTransmitterPostalCode()
        txtContactName.Text = cMM_XX_Transmitter.GetTransmitterContactName()
        txtContactTelephone.Text = cMM_XX_Transmitter.GetTransmitterContactTelephone()
        txtContactExtension.Text = cMM_XX_Transmitter.GetTransmitterContactExtension()
        txtEmail.Text = cMM_XX_Transmitter.GetTransmitterEmail()
        txtComputerBrand.Text = cMM_XX_Transmitter.GetComputerBrand()
        ' Only LM_ND offers the Internet media option. For every other identifier the button is
        ' hidden, and any stored media other than "Disk" falls through to CD. For example, a
        ' stored "Internet" opened under LM_AL checks rdoCD.
        If het = cEnum.RpIdentifier.LM_ND Then
            Me.rdoInternet.Visible = True

            ' Any value other than "Disk" or "Internet", including an empty one, checks rdoCD.
            ' This keeps exactly one media button selected.
            If cMM_XX_Transmitter.GetTransmitterMedia() = "Disk" Then
                rdoDisk.Checked = True
            ElseIf (cMM_XX_Transmitter.GetTransmitterMedia() = "Internet") Then
                Me.rdoInternet.Checked = True
            Else
                rdoCD.Checked = True
            End If
        Else
            Me.rdoInternet.Visible = False
            If cMM_XX_Transmitter.GetTransmitterMedia() = "Disk" Then
                rdoDisk.Checked = True
            Else
                rdoCD.Checked = True
            End If
        End If

        ' Now load the state fields
        ' *************************
        Select Case het

            ' Each case follows the same pattern: reparent the panel onto the form, place it at
            ' the lblStateItems placeholder position, show it, then load its fields. Identifiers
            ' with no case here get no state panel.
            Case cEnum.RpIdentifier.LM_AL
                pnlAL.Parent = Me
                pnlAL.Location = lblStateItems.Location
                pnlAL.Visible = True

                txtAL_Account.Text = cMM_XX_Transmitter.GetAlAccountNumber()
                chkAL_Test.Checked = cMM_XX_Transmitter.GetAlTestData()

            Case cEnum.RpIdentifier.LM_DC
                pnlDC.Parent = Me
                pnlDC.Location = lblStateItems.Location
                pnlDC.Visible = True

                txtDC_AcctNum.Text = cMM_XX_Transmitter.GetDcAccountNumber()
                chkDC_Test.Checked = cMM_XX_Transmitter.GetDcTestData()

            Case cEnum.RpIdentifier.LM_DE
                pnlDE.Parent = Me
                pnlDE.Location = lblStateItems.Location
                pnlDE.Visible = True

                txtDE_Account.Text = cMM_XX_Transmitter.GetDeAccountNumber()

            Case cEnum.RpIdentifier.LM_FL
                pnlFL.Parent = Me
                pnlFL.Location = lblStateItems.Location
                pnlFL.Visible = True

                ' For FL, the computer brand and media controls are disabled but keep their loaded
                ' values. OK still reads and saves them.
                txtFL_AgentID.Text = cMM_XX_Transmitter.GetFlAgentId()
                lblDC_Computer.Enabled = False
                lblMedia.Enabled = False
                txtComputerBrand.Enabled = False
                rdoDisk.Enabled = False
                rdoCD.Enabled = False

            Case cEnum.RpIdentifier.LM_GA
                pnlGA.Parent = Me
                pnlGA.Location = lblStateItems.Location
                pnlGA.Visible = True

                chkGA_TestData.Checked = cMM_XX_Transmitter.GetGaTestData()
            Case cEnum.RpIdentifier.LM_HI
                pnlHI.Parent = Me
                pnlHI.Location = lblStateItems.Location
                pnlHI.Visible = True

                txtHI_SvNumber.Text = cMM_XX_Transmitter.GetHiSvNumber()
            Case cEnum.RpIdentifier.LM_IA
                pnlIA.Parent = Me
                pnlIA.Location = lblStateItems.Location
                pnlIA.Visible = True

                txtIA_Account.Text = cMM_XX_Transmitter.GetIaAccountNumber()
            Case cEnum.RpIdentifier.LM_IL
                pnlIL.Parent = Me
                pnlIL.Location = lblStateItems.Location
                pnlIL.Visible = True

                ' IL reuses the CD button as "Modem". OK later saves "Transmitter Media" as "CD"
                ' for it and also saves a separate "IL Filing Type" of "Disk" or "Modem" from the
                ' same buttons.
                rdoCD.Text = "Modem"
                ' Any stored employer type other than "Reimbursable", including an empty one,
                ' selects Taxable.
                If cMM_XX_Transmitter.GetIlEmployerType() = "Reimbursable" Then
                    rdoIL_Reimbursable.Checked = True
                Else
                    rdoIL_Taxable.Checked = True
                End If
                txtIL_Account.Text = cMM_XX_Transmitter.GetIlAccountNumber()
            Case cEnum.RpIdentifier.LM_MA
                pnlMA.Parent = Me
                pnlMA.Location = lblStateItems.Location
                pnlMA.Visible = True

                chkMA_Amended.Checked = cMM_XX_Transmitter.GetMaAmendedFiling()
            Case cEnum.RpIdentifier.LM_MD
                pnlMD.Parent = Me
                pnlMD.Location = lblStateItems.Location
                pnlMD.Visible = True

                txtMD_Account.Text = cMM_XX_Transmitter.GetMdAccountNumber()
                chkMD_CorrectedMedia.Checked = cMM_XX_Transmitter.GetMdCorrectedMedia()
            Case cEnum.RpIdentifier.LM_MO
                pnlMO.Parent = Me
                pnlMO.Location = lblStateItems.Location
                pnlMO.Visible = True

                txtMO_Authorization.Text = cMM_XX_Transmitter.GetMoAuthorization()
            Case cEnum.RpIdentifier.LM_MT
                pnlMT.Parent = Me
                pnlMT.Location = lblStateItems.Location
                pnlMT.Visible = True

                txtMT_AccountNum.Text = cMM_XX_Transmitter.GetMtAccountNumber()
                chkMT_TestData.Checked = cMM_XX_Transmitter.GetMtTestData()
            Case cEnum.RpIdentifier.LM_NC
                pnlNC.Parent = Me
                pnlNC.Location = lblStateItems.Location
                pnlNC.Visible = True

                txtNC_Remitter.Text = cMM_XX_Transmitter.GetNcRemitter()
            Case cEnum.RpIdentifier.LM_ND
                pnlND.Parent = Me
                pnlND.Location = lblStateItems.Location
                pnlND.Visible = True

                txtND_ProviderID.Text = cMM_XX_Transmitter.GetNdProviderId()
            Case cEnum.RpIdentifier.LM_NJ
                pnlNJ.Parent = Me
                pnlNJ.Location = lblStateItems.Location
                pnlNJ.Visible = True

                txtNJ_Mag.Text = cMM_XX_Transmitter.GetNjMagneticAuthorization()
            Case cEnum.RpIdentifier.LM_OH
                pnlOH.Parent = Me
                pnlOH.Location = lblStateItems.Location
                pnlOH.Visible = True

                txtOH_Account.Text = cMM_XX_Transmitter.GetOhAccountNumber()
            ' PA and PR share one panel, one getter and, in OK, the single "PA Account Number"
            ' key, so both identifiers edit the same value.
            Case cEnum.RpIdentifier.LM_PA, cEnum.RpIdentifier.LM_PR
                pnlPA.Parent = Me
                pnlPA.Location = lblStateItems.Location
                pnlPA.Visible = True

                txtPA_Account.Text = cMM_XX_Transmitter.GetPaAccountNumber()
            ' RI shows no state panel and hides the media label and buttons. Their checked state
            ' from the earlier media logic is still saved as "Transmitter Media" on OK.
            Case cEnum.RpIdentifier.LM_RI
                lblMedia.Visible = False
                rdoDisk.Visible = False
                rdoCD.Visible = False
            Case cEnum.RpIdentifier.LM_SC
                pnlSC.Parent = Me
                pnlSC.Location = lblStateItems.Location
                pnlSC.Visible = True

                txtSC_Account.Text = cMM_XX_Transmitter.GetScAccountNumber()
            Case cEnum.RpIdentifier.LM_TN
                pnlTN.Parent = Me
                pnlTN.Location = lblStateItems.Location
                pnlTN.Visible = True

                txtTN_Account.Text = cMM_XX_Transmitter.GetTnAccountNumber()
            Case cEnum.RpIdentifier.LM_TX
                pnlTX.Parent = Me
                pnlTX.Location = lblStateItems.Location
                pnlTX.Visible = True

                txtTX_Account.Text = cMM_XX_Transmitter.GetTxAccountNumber()

            Case cEnum.RpIdentifier.LM_UT
                pnlUT.Parent = Me
                pnlUT.Location = lblStateItems.Location
                pnlUT.Visible = True

                txtUT_Id.Text = cMM_XX_Transmitter.GetUtAccountNumber()
            Case cEnum.RpIdentifier.LM_VT
                pnlVT.Parent = Me
                pnlVT.Location = lblStateItems.Location
                pnlVT.Visible = True

                txtVT_Account.Text = cMM_XX_Transmitter.GetVtAccountNumber()
            Case cEnum.RpIdentifier.LM_WV
                pnlWV.Parent = Me
                pnlWV.Location = lblStateItems.Location
                pnlWV.Visible = True

                txtWV_Account.Text = cMM_XX_Transmitter.GetWvAccountNumber()

        End Select


    End Sub

#End Region

#Region " Event Methods OK / Cancel / Keypress "

    ''' <summary>
    ''' Writes every common field, then only the current identifier's state keys. Keys for other
    ''' states are left untouched in the store. Nothing is validated here beyond what the Validating
    ''' handlers already enforced.
    ''' </summary>
    Private Sub OK_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim ls_type As String = ""

        ' The common text fields are saved trimmed. The state-specific text fields further down
        ' are saved as typed, without Trim.
        Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "Transmitter Name", Me.txtName.Text.Trim)
        Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "Transmitter FEIN", Me.txtFEIN.Text.Trim)
        Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "Transmitter Street", Me.txtStreet.Text.Trim)
        Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "Transmitter City", Me.txtCity.Text.Trim)
        Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "Transmitter State", Me.usrState.Text.Trim)
        Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "Transmitter Postal Code", Me.txtPostalCode.Text.Trim)
        Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "Transmitter Contact Name", Me.txtContactName.Text.Trim)
        Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "Transmitter Contact Telephone", Me.txtContactTelephone.Text.Trim)
        Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "Transmitter Contact Extension", Me.txtContactExtension.Text.Trim)
        Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "Transmitter Email", Me.txtEmail.Text.Trim)
        Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "Transmitter Computer Brand", Me.txtComputerBrand.Text.Trim)

        ' Mirrors the mapping in Load so a saved value round-trips. "Internet" is only produced
        ' for LM_ND, and any unchecked-Disk state becomes "CD".
        If het = cEnum.RpIdentifier.LM_ND Then
            If Me.rdoDisk.Checked Then
                ls_type = "Disk"
            ElseIf Me.rdoInternet.Checked Then
                ls_type = "Internet"
            Else
                ls_type = "CD"
            End If
        ElseIf Me.rdoDisk.Checked Then
            ls_type = "Disk"
        Else
            ls_type = "CD"
        End If
        Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "Transmitter Media", ls_type)

        ' Save state specific items
        Select Case het
            ' Each case writes the same keys that the matching Load case reads through its
            ' getters. Check boxes are passed as their Checked Boolean.
            Case cEnum.RpIdentifier.LM_AL
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "AL Account Number", txtAL_Account.Text)
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "AL Test Data", chkAL_Test.Checked)

            Case cEnum.RpIdentifier.LM_DC
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "DC Account Number", txtDC_AcctNum.Text)
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "DC Test Data", chkDC_Test.Checked)

            Case cEnum.RpIdentifier.LM_DE
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "DE Account Number", txtDE_Account.Text)

            Case cEnum.RpIdentifier.LM_FL
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "FL Agent ID", txtFL_AgentID.Text)

            Case cEnum.RpIdentifier.LM_GA
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "GA Test Data", Me.chkGA_TestData.Checked)

            Case cEnum.RpIdentifier.LM_HI
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "HI SV Number", txtHI_SvNumber.Text)

            Case cEnum.RpIdentifier.LM_IA
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "IA Account Number", txtIA_Account.Text)

            ' ls_type is reused here after "Transmitter Media" has already been saved, so
            ' overwriting it does not affect that key. The filing type is "Disk" only when rdoDisk
            ' is checked; otherwise it is "Modem".
            Case cEnum.RpIdentifier.LM_IL
                If rdoDisk.Checked Then
                    ls_type = "Disk"
                Else
                    ls_type = "Modem"
                End If
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "IL Filing Type", ls_type)

                ' Both IL radio buttons come from Load, so exactly one is checked. Anything other
                ' than Reimbursable is saved as "Taxable".
                If rdoIL_Reimbursable.Checked Then
                    ls_type = "Reimbursable"
                Else
                    ls_type = "Taxable"
                End If
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "IL Employer Type", ls_type)

                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "IL Account Number", txtIL_Account.Text)

            Case cEnum.RpIdentifier.LM_MA
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "MA Amended Filing", chkMA_Amended.Checked)

            Case cEnum.RpIdentifier.LM_MD
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "MD Account Number", txtMD_Account.Text)
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "MD Corrected Media", chkMD_CorrectedMedia.Checked)

            Case cEnum.RpIdentifier.LM_MO
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "MO Authorization", txtMO_Authorization.Text)

            Case cEnum.RpIdentifier.LM_MT
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "MT Account Number", txtMT_AccountNum.Text)
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "MT Test Data", chkMT_TestData.Checked)

            Case cEnum.RpIdentifier.LM_NC
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "NC Remitter", txtNC_Remitter.Text)

            Case cEnum.RpIdentifier.LM_ND
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "ND Provider ID", txtND_ProviderID.Text)

            Case cEnum.RpIdentifier.LM_NJ
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "NJ Magnetic Authorization", txtNJ_Mag.Text)

            Case cEnum.RpIdentifier.LM_OH
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "OH Account Number", txtOH_Account.Text)

            Case cEnum.RpIdentifier.LM_PA, cEnum.RpIdentifier.LM_PR
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "PA Account Number", txtPA_Account.Text)

            Case cEnum.RpIdentifier.LM_SC
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "SC Account Number", txtSC_Account.Text)

            Case cEnum.RpIdentifier.LM_TN
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "TN Account Number", txtTN_Account.Text)

            Case cEnum.RpIdentifier.LM_TX
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "TX Account Number", txtTX_Account.Text)

            Case cEnum.RpIdentifier.LM_UT
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "UT Id Number", txtUT_Id.Text)

            Case cEnum.RpIdentifier.LM_VT
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "VT Account Number", txtVT_Account.Text)

            Case cEnum.RpIdentifier.LM_WV
                Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", "WV Account Number", txtWV_Account.Text)

        End Select


        ' When the form is shown modally, setting DialogResult closes it and reports OK to the
        ' caller after all settings have been written.
        Me.DialogResult = DialogResult.OK

    End Sub

    ''' <summary>
    ''' Closes without writing anything, so the store keeps its previous values.
    ''' </summary>
    Private Sub cancel_clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Any key in the listed controls clears both error icons, so a failed FEIN or postal code icon
    ''' disappears once the user starts editing. txtEmail is not in the list and does neither.
    ''' </summary>
    Private Sub Control_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress, txtCity.KeyPress, txtStreet.KeyPress, txtPostalCode.KeyPress, txtContactTelephone.KeyPress, txtContactName.KeyPress, txtContactExtension.KeyPress, txtFEIN.KeyPress, txtComputerBrand.KeyPress, rdoDisk.KeyPress, rdoCD.KeyPress, usrState.KeyPress


        Me.erp.SetError(Me.txtFEIN, "")
        Me.erp.SetError(Me.txtPostalCode, "")

        ' Character 13 is Enter. When the user's TabOnEnter setting is on, Enter moves focus to
        ' the next control, and marking it handled stops the Enter from reaching the control.
        If (Convert.ToInt32(e.KeyChar) = 13) And (Reports.AppState.Session2.User.Setting_TabOnEnter) Then
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub


#End Region

#Region " Event Methods Validation "

    ''' <summary>
    ''' Applies proper-noun capitalisation to the name-like text boxes when focus leaves them, but
    ''' only if the user's AutoCapitals setting is on. It never cancels validation.
    ''' </summary>
    Private Sub Name_Leave(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCity.Validating, txtContactName.Validating, txtComputerBrand.Validating, txtName.Validating, txtStreet.Validating
        If Reports.AppState.Session2.User.Setting_AutoCapitals Then CType(sender, TextBox).Text = cGen.ProperNoun(CType(sender, TextBox).Text)
    End Sub

    ''' <summary>
    ''' Reformats the FEIN before checking it, so the check sees the formatted text. On failure,
    ''' Cancel keeps focus in the box and the icon and message box explain why. A passing value
    ''' leaves any earlier icon for Control_KeyPress to clear.
    ''' </summary>
    Private Sub FEIN_Leave(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFEIN.Validating


        Me.txtFEIN.Text = cGen.FormatString(Me.txtFEIN.Text, cEnum.ValidateDataType.FEIN, False)

        If Not cGen.IsValid(Me.txtFEIN.Text, cEnum.ValidateDataType.FEIN, True) Then

            e.Cancel = True
            Me.erp.SetError(Me.txtFEIN, "Invalid Federal Employer Id")
            MessageBox.Show("The federal employer id is invalid", _
            "Invalid Federal Employer Id", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Formats the telephone only when the user's AutoTelephone setting is on. No validity check is
    ''' done, so this handler never blocks leaving the box.
    ''' </summary>
    Private Sub Phone_Leave(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtContactTelephone.Validating
        If Reports.AppState.Session2.User.Setting_AutoTelephone Then CType(sender, TextBox).Text = cGen.FormatString(CType(sender, TextBox).Text, cEnum.ValidateDataType.Phone, False)
    End Sub

    ''' <summary>
    ''' Formats the postal code on every exit, whatever the user's settings, then checks it as a Zip
    ''' value. Unlike the FEIN handler, success explicitly clears the icon.
    ''' </summary>
    Private Sub txtPostalCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPostalCode.Validating


        ' Always do this
        Me.txtPostalCode.Text = cGen.FormatString(Me.txtPostalCode.Text, cEnum.ValidateDataType.Zip, False)


        If Not cGen.IsValid(Me.txtPostalCode.Text, cEnum.ValidateDataType.Zip, True) Then

            ' Cancelling keeps focus in the postal code box until a valid value is entered or the
            ' dialog is closed in a way that skips validation.
            e.Cancel = True
            Me.erp.SetError(Me.txtPostalCode, "Invalid Postal Code")
            MessageBox.Show("The postal code is invalid", _
            "Invalid Postal Code", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Else

            ' Resetting Cancel and clearing the icon here means a corrected value removes the
            ' error immediately, without needing a keypress.
            e.Cancel = False
            Me.erp.SetError(Me.txtPostalCode, "")

        End If

    End Sub

#End Region

#Region " Event Methods Help Button "

    ''' <summary>
    ''' The Help button and the F1 help request share DisplayHelp, so both open the same topic.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        DisplayHelp()
    End Sub

    Private Sub OnRequestHelp(ByVal o As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops the help request from also being passed up to parent
        ' controls after the topic is shown.
        hlpevent.Handled = True
        DisplayHelp()
    End Sub

    ''' <summary>
    ''' Opens the "MMTransmitter" topic with the application's main form as owner rather than this
    ''' dialog.
    ''' </summary>
    Private Sub DisplayHelp()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "MMTransmitter")
    End Sub

#End Region

End Class
End Namespace
