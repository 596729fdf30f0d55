' Lets the user pick a state from the rows of aCoState and edit that state's "Mag Media Submitter"
' settings on a panel of its own. On form Load, LoadStates fills lst and selects the first item,
' which raises SelectedIndexChanged and so runs ShowSelectedState. ShowSelectedState hides every
' panel and calls the matching ShowXxPanel method. That method fills its controls from
' AppState.Program settings only while the state's flag is False, resets the flag, and lays the
' panel over tbs. Each state's change handler sets its flag to True, so the flags record which
' states the user edited. OK runs AcceptAndSave, which writes back only the flagged states and
' closes with DialogResult.OK; Cancel closes without saving anything.
Imports RenbeTix.Support

Namespace RenbeTix
    Partial Public Class frmMMSubmitterState
        Inherits Form

#Region " Setup "

        ''' <summary>
        ''' Edit flag for SC, following the same pattern as every other state's flag. It is True
        ''' once an SC control changes after its panel has loaded, which tells AcceptAndSave to call
        ''' SaveScSettings.
        ''' </summary>
        Private _scLoaded As Boolean
        ''' <summary>
        ''' Edit flag for TX, set by MarkTxChanged and cleared by ShowTxPanel after its own load;
        ''' AcceptAndSave checks it before calling SaveTxSettings.
        ''' </summary>
        Private _txLoaded As Boolean

#End Region

        ''' <summary>
        ''' Runs on form Load. Adds one cListItem per aCoState row, displayed as the name
        ''' cGen.StateName returns and keyed by the abbreviation. The list keeps whatever order the
        ''' query returns, because the SQL has no ORDER BY.
        ''' </summary>
        Private Sub LoadStates(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            Dim Cmd As New OleDb.OleDbCommand
            Dim rs As OleDb.OleDbDataReader

            ' ExecuteReader requires this shared connection to be open already; nothing in this
            ' method opens or closes it.
            Cmd.Connection = AppState.Company.Connection

            Cmd.CommandText = "SELECT Abbreviation FROM aCoState"
            rs = Cmd.ExecuteReader
            ' DisplayMember names the cListItem property shown in the list; ShowNonePanel reads
            ' the same Display value back for its label.
            lst.DisplayMember = "Display"
            lst.Items.Clear()
            Do While rs.Read
                Dim bsAbbreviation As String = CStr(rs("Abbreviation"))
                ' Rows with an empty abbreviation are skipped, so no item with an empty Key ever
                ' reaches the Select Case in ShowSelectedState.
                If bsAbbreviation <> "" Then
                    lst.Items.Add(New cListItem(cGen.StateName(bsAbbreviation), bsAbbreviation))
                End If
            Loop
            rs.Close()
            Cmd.Dispose()
            ' Setting SelectedIndex to 0 raises SelectedIndexChanged, so the first state's panel
            ' appears as soon as the form loads. With no states, nothing is selected, no panel is
            ' shown, and OK stays disabled, so AcceptAndSave cannot run.
            If lst.Items.Count > 0 Then
                lst.SelectedIndex = 0
            Else
                btnOK.Enabled = False
            End If

        End Sub

        ''' <summary>
        ''' Saves only the states whose flag is True, meaning their controls changed after their
        ''' panel last loaded; states never opened, or opened but left untouched, are not written.
        ''' Order matters for the shared "Inventory Number" key, which CA, LA and VA all save. VA
        ''' runs last, so if CA was edited to 5 and VA to 7, the stored value ends up as 7.
        ''' </summary>
        Private Sub AcceptAndSave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
            If _alLoaded Then
                SaveAlSettings()
            End If
            If _azLoaded Then
                SaveAzSettings()
            End If
            If _caLoaded Then
                SaveCaSettings()
            End If
            If _dcLoaded Then
                SaveDcSettings()
            End If
            If _flLoaded Then
                SaveFlSettings()
            End If
            If _gaLoaded Then
                SaveGaSettings()
            End If
            If _iaLoaded Then
                ' Call is optional in VB; this line behaves exactly like the other Save calls
                ' here.
                Call SaveIaSettings()
            End If
            If _ilLoaded Then
                SaveIlSettings()
            End If
            If _kyLoaded Then
                SaveKySettings()
            End If
            If _laLoaded Then
                SaveLaSettings()
            End If
            If _mdLoaded Then
                SaveMdSettings()
            End If
            If _moLoaded Then
                SaveMoSettings()
            End If
            If _ncLoaded Then
                SaveNcSettings()
            End If
            If _nhLoaded Then
                SaveNhSettings()
            End If
            If _njLoaded Then
                SaveNjSettings()
            End If
            If _nvLoaded Then
                SaveNvSettings()
            End If
            If _nyLoaded Then
                SaveNySettings()
            End If
            If _ohLoaded Then
                SaveOhSettings()
            End If
            If _paLoaded Then
                SavePaSettings()
            End If
            If _scLoaded Then
                SaveScSettings()
            End If
            ' _stateFlag21 is TN's edit flag, set to True by MarkTnChanged.
            If _stateFlag21 Then
                SaveTnSettings()
            End If
            If _txLoaded Then
                SaveTxSettings()
            End If
            ' _stateFlag23 is VA's edit flag, set by MarkVaChanged; _stateFlag24, checked next, is
            ' WA's flag and is set by MarkWaChanged.
            If _stateFlag23 Then
                SaveVaSettings()
            End If
            If _stateFlag24 Then
                SaveWaSettings()
            End If

            ' The caller can test for OK to learn that the flagged settings were written before
            ' the form closed.
            DialogResult = DialogResult.OK
            Close()

        End Sub

#Region " AL "

        ''' <summary>
        ''' Shows exactly one panel for the current selection. Every state panel and pnlNone is
        ''' hidden first, so a panel from the previous selection never stays on screen under the new
        ''' one. The Select Case then picks a Show method by the item's Key. Any key not listed,
        ''' even one that appears in aCoState, falls to Case Else, which shows pnlNone and turns OK
        ''' off.
        ''' </summary>
        Private Sub ShowSelectedState(ByVal sender As Object, ByVal e As EventArgs) Handles lst.SelectedIndexChanged

            Dim strState As String

            pnlAL.Visible = False
            pnlAZ.Visible = False
            pnlCA.Visible = False
            pnlDC.Visible = False
            pnlFL.Visible = False
            pnlGA.Visible = False
            pnlKY.Visible = False
            pnlIA.Visible = False
            pnlIL.Visible = False
            pnlLA.Visible = False
            pnlMD.Visible = False
            pnlMO.Visible = False
            pnlNC.Visible = False
            pnlNH.Visible = False
            pnlNJ.Visible = False
            pnlNV.Visible = False
            pnlNY.Visible = False
            pnlOH.Visible = False
            pnlPA.Visible = False
            pnlSC.Visible = False
            pnlTN.Visible = False
            pnlTX.Visible = False
            pnlVA.Visible = False
            pnlWA.Visible = False

            pnlNone.Visible = False

            ' OK is re-enabled here because an earlier selection of a state without a panel may
            ' have disabled it.
            btnOK.Enabled = True

            ' Key holds the abbreviation that LoadStates stored for this item.
            strState = DirectCast(lst.SelectedItem, cListItem).Key

            Select Case strState
                Case "AL"
                    ShowAlPanel()
                Case "AZ"
                    ShowAzPanel()
                Case "CA"
                    ShowCaPanel()
                Case "DC"
                    ShowDcPanel()
                Case "FL"
                    ShowFlPanel()
                Case "GA"
                    ShowGaPanel()
                Case "IA"
                    ShowIaPanel()
                Case "IL"
                    ShowIlPanel()
                Case "KY"
                    ShowKyPanel()
                Case "LA"
                    ShowLaPanel()
                Case "MD"
                    ShowMdPanel()
                Case "MO"
                    ShowMoPanel()
                Case "NC"
                    ShowNcPanel()
                Case "NH"
                    ShowNhPanel()
                Case "NJ"
                    ShowNjPanel()
                Case "NV"
                    ShowNvPanel()
                Case "NY"
                    ShowNyPanel()
                Case "OH"
                    ShowOhPanel()
                Case "PA"
                    ShowPaPanel()
                Case "SC"
                    ShowScPanel()
                Case "TN"
                    ShowTnPanel()
                Case "VA"
                    ShowVaPanel()
                Case "TX"
                    ShowTxPanel()
                Case "WA"
                    ShowWaPanel()
                Case Else
                    ShowNonePanel()
                    btnOK.Enabled = False
            End Select

        End Sub

#Region "AL"

        ''' <summary>
        ''' Loads the AL controls from settings only while _alLoaded is False, so edits made earlier
        ''' in this session survive switching to another state and back. Missing settings fall back
        ''' to an empty string, and to "0" for the test check box.
        ''' </summary>
        Private Sub ShowAlPanel()
            If Not _alLoaded Then
                txtAL_Account.Text = AppState.Program.GetSetting("Mag Media Submitter", "AL Account", "")
                txtAL_Computer.Text = AppState.Program.GetSetting("Mag Media Submitter", "AL Computer", "")
                ' CBool turns the stored "0" or "1" into the check state. Stored text that is
                ' neither numeric nor True/False would throw InvalidCastException.
                chkAL_Test.Checked = CBool(AppState.Program.GetSetting("Mag Media Submitter", "AL Test", "0"))
                ' The assignments above raise TextChanged and CheckedChanged, which run
                ' MarkAlChanged and set the flag to True. Resetting it here means a panel that was
                ' only viewed is not saved on OK; without this line, every state the user opened
                ' would be written back. The same reset follows the loads in every other Show
                ' method.
                _alLoaded = False
            End If
            ' Reparenting the panel to the form and copying tbs's location and size places it over
            ' the same area as tbs; every Show method repeats these steps for its own panel.
            pnlAL.Parent = Me
            pnlAL.Location = tbs.Location
            pnlAL.Size = tbs.Size
            pnlAL.Visible = True
        End Sub


        ''' <summary>
        ''' Any edit to an AL control marks AL for saving by AcceptAndSave.
        ''' </summary>
        Private Sub MarkAlChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAL_Computer.TextChanged, txtAL_Account.TextChanged, chkAL_Test.CheckedChanged
            _alLoaded = True
        End Sub

        ''' <summary>
        ''' The check box is written as "1" or "0", the form that ShowAlPanel's CBool reads back.
        ''' </summary>
        Private Sub SaveAlSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "AL Account", txtAL_Account.Text)
            AppState.Program.SaveSetting("Mag Media Submitter", "AL Computer", txtAL_Computer.Text)
            Dim strValue As String
            If chkAL_Test.Checked Then
                strValue = "1"
            Else
                strValue = "0"
            End If
            AppState.Program.SaveSetting("Mag Media Submitter", "AL Test", strValue)
        End Sub
#End Region

#Region "AZ"

        ''' <summary>
        ''' Follows the same load-once pattern as ShowAlPanel, with a single account field.
        ''' </summary>
        Private Sub ShowAzPanel()
            If Not _azLoaded Then
                txtAZ_Account.Text = AppState.Program.GetSetting("Mag Media Submitter", "AZ Account", "")
                ' Clears the flag that MarkAzChanged set when the text box was filled just above.
                _azLoaded = False
            End If

            pnlAZ.Parent = Me
            pnlAZ.Location = tbs.Location
            pnlAZ.Size = tbs.Size
            pnlAZ.Visible = True
        End Sub

        Private Sub MarkAzChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAZ_Account.TextChanged
            _azLoaded = True
        End Sub


        Private Sub SaveAzSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "AZ Account", txtAZ_Account.Text)
        End Sub

#End Region

#Region "CA"

        ''' <summary>
        ''' Any stored media value other than "CDR", including the "Disk" default, selects
        ''' rdoCA_Disk.
        ''' </summary>
        Private Sub ShowCaPanel()
            If Not _caLoaded Then
                If AppState.Program.GetSetting("Mag Media Submitter", "CA Media", "Disk") = "CDR" Then
                    rdoCA_CDR.Checked = True
                Else
                    rdoCA_Disk.Checked = True
                End If
                chkCA_Test.Checked = CBool(AppState.Program.GetSetting("Mag Media Submitter", "CA Test", "0"))
                ' "Inventory Number" carries no state prefix and is shared with the LA and VA
                ' panels, so a value saved from either of them appears here. Only CA falls back to
                ' "1"; LA and VA fall back to an empty string.
                txtCA_DE166_Inventory.Text = AppState.Program.GetSetting("Mag Media Submitter", "Inventory Number", "1")
                _caLoaded = False
            End If
            pnlCA.Parent = Me
            pnlCA.Location = tbs.Location
            pnlCA.Size = tbs.Size
            pnlCA.Visible = True
        End Sub

        ''' <summary>
        ''' Both radio buttons are hooked, so one click raises two CheckedChanged events; setting
        ''' the flag twice does no harm.
        ''' </summary>
        Private Sub MarkCaChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCA_DE166_Inventory.TextChanged, rdoCA_CDR.CheckedChanged, rdoCA_Disk.CheckedChanged, chkCA_Test.CheckedChanged
            _caLoaded = True
        End Sub

        ''' <summary>
        ''' strDeviceId holds the media value first and is then reused for the test flag's "1" or
        ''' "0" once the media value has been saved.
        ''' </summary>
        Private Sub SaveCaSettings()
            Dim strDeviceId As String
            If rdoCA_CDR.Checked Then
                strDeviceId = "CDR"
            Else
                strDeviceId = "Disk"
            End If
            AppState.Program.SaveSetting("Mag Media Submitter", "CA Media", strDeviceId)
            If chkCA_Test.Checked Then
                strDeviceId = "1"
            Else
                strDeviceId = "0"
            End If
            AppState.Program.SaveSetting("Mag Media Submitter", "CA Test", strDeviceId)
            AppState.Program.SaveSetting("Mag Media Submitter", "Inventory Number", txtCA_DE166_Inventory.Text)
        End Sub

#End Region

#Region "DC"

        ''' <summary>
        ''' The test here is the reverse of CA's: only an exact stored "Disk" selects rdoDC_Disk,
        ''' and any other value, such as "CD", selects rdoDC_CD.
        ''' </summary>
        Private Sub ShowDcPanel()
            If Not _dcLoaded Then
                txtDC_Account.Text = AppState.Program.GetSetting("Mag Media Submitter", "DC Account", "")
                txtDC_Computer.Text = AppState.Program.GetSetting("Mag Media Submitter", "DC Computer", "")
                If AppState.Program.GetSetting("Mag Media Submitter", "DC Media", "Disk") = "Disk" Then
                    rdoDC_Disk.Checked = True
                Else
                    rdoDC_CD.Checked = True
                End If
                chkDC_Test.Checked = CBool(AppState.Program.GetSetting("Mag Media Submitter", "DC Test", "0"))
                _dcLoaded = False
            End If
            pnlDC.Parent = Me
            pnlDC.Location = tbs.Location
            pnlDC.Size = tbs.Size
            pnlDC.Visible = True
        End Sub

        Private Sub MarkDcChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDC_Computer.TextChanged, txtDC_Account.TextChanged, rdoDC_Disk.CheckedChanged, rdoDC_CD.CheckedChanged, chkDC_Test.CheckedChanged
            _dcLoaded = True
        End Sub

        ''' <summary>
        ''' Writes either "Disk" or "CD", the two values ShowDcPanel tells apart, followed by the
        ''' test flag as "1" or "0".
        ''' </summary>
        Private Sub SaveDcSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "DC Account", txtDC_Account.Text)
            AppState.Program.SaveSetting("Mag Media Submitter", "DC Computer", txtDC_Computer.Text)
            Dim strValue As String
            If rdoDC_Disk.Checked Then
                strValue = "Disk"
            Else
                strValue = "CD"
            End If
            AppState.Program.SaveSetting("Mag Media Submitter", "DC Media", strValue)
            If chkDC_Test.Checked Then
                strValue = "1"
            Else
                strValue = "0"
            End If
            AppState.Program.SaveSetting("Mag Media Submitter", "DC Test", strValue)
        End Sub

#End Region

#Region "FL"

        ''' <summary>
        ''' A single-field panel that follows the same load-once, reset-flag pattern.
        ''' </summary>
        Private Sub ShowFlPanel()
            If Not _flLoaded Then
                txtFL_AgentId.Text = AppState.Program.GetSetting("Mag Media Submitter", "FL Agent Id", "")
                _flLoaded = False
            End If
            pnlFL.Parent = Me
            pnlFL.Location = tbs.Location
            pnlFL.Size = tbs.Size
            pnlFL.Visible = True
        End Sub

        Private Sub MarkFlChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFL_AgentId.TextChanged
            _flLoaded = True
        End Sub

        Private Sub SaveFlSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "FL Agent Id", txtFL_AgentId.Text)
        End Sub

#End Region

#Region "GA"

        ''' <summary>
        ''' The media choice here is a free-text box that defaults to "Floppy", not a pair of radio
        ''' buttons.
        ''' </summary>
        Private Sub ShowGaPanel()
            If Not _gaLoaded Then
                txtGA_UI_Media.Text = AppState.Program.GetSetting("Mag Media Submitter", "GA UI Media", "Floppy")
                chkGA_UI_Test.Checked = CBool(AppState.Program.GetSetting("Mag Media Submitter", "GA UI Test", "0"))
                _gaLoaded = False
            End If
            pnlGA.Parent = Me
            pnlGA.Location = tbs.Location
            pnlGA.Size = tbs.Size
            pnlGA.Visible = True
        End Sub

        Private Sub MarkGaChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtGA_UI_Media.TextChanged, chkGA_UI_Test.CheckedChanged
            _gaLoaded = True
        End Sub

        ''' <summary>
        ''' Unlike the other states' "1"/"0" strings, the test setting is passed as the check box's
        ''' Boolean value.
        ''' </summary>
        Private Sub SaveGaSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "GA UI Media", txtGA_UI_Media.Text)
            AppState.Program.SaveSetting("Mag Media Submitter", "GA UI Test", chkGA_UI_Test.Checked)
        End Sub

#End Region

#Region "IA"

        ''' <summary>
        ''' Account and computer fields, read from settings only while _iaLoaded is False.
        ''' </summary>
        Private Sub ShowIaPanel()
            If Not _iaLoaded Then
                txtIA_Account.Text = AppState.Program.GetSetting("Mag Media Submitter", "IA Account", "")
                txtIA_Computer.Text = AppState.Program.GetSetting("Mag Media Submitter", "IA Computer", "")
                _iaLoaded = False
            End If
            pnlIA.Parent = Me
            pnlIA.Location = tbs.Location
            pnlIA.Size = tbs.Size
            pnlIA.Visible = True
        End Sub

        Private Sub MarkIaChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtIA_Computer.TextChanged, txtIA_Account.TextChanged
            _iaLoaded = True
        End Sub

        Private Sub SaveIaSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "IA Account", txtIA_Account.Text)
            AppState.Program.SaveSetting("Mag Media Submitter", "IA Computer", txtIA_Computer.Text)
        End Sub

#End Region

#Region "IL"

        ''' <summary>
        ''' Two independent radio pairs. Only a stored "Modem" selects modem filing and only
        ''' "Reimbursable" selects reimbursable; any other value falls to Disk and Taxable
        ''' respectively.
        ''' </summary>
        Private Sub ShowIlPanel()
            If Not _ilLoaded Then
                txtIL_Account.Text = AppState.Program.GetSetting("Mag Media Submitter", "IL Account", "")
                If AppState.Program.GetSetting("Mag Media Submitter", "IL Filing Type", "Disk") = "Modem" Then
                    rdoIL_Modem.Checked = True
                Else
                    rdoIL_Disk.Checked = True
                End If
                If AppState.Program.GetSetting("Mag Media Submitter", "IL Employer Type", "Taxable") = "Reimbursable" Then
                    rdoIL_Reimbursable.Checked = True
                Else
                    rdoIL_Taxable.Checked = True
                End If
                _ilLoaded = False
            End If
            pnlIL.Parent = Me
            pnlIL.Location = tbs.Location
            pnlIL.Size = tbs.Size
            pnlIL.Visible = True
        End Sub

        ''' <summary>
        ''' Hooks both buttons of each radio pair plus the account box, so any change marks IL for
        ''' saving.
        ''' </summary>
        Private Sub MarkIlChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoIL_Modem.CheckedChanged, rdoIL_Disk.CheckedChanged, rdoIL_Reimbursable.CheckedChanged, rdoIL_Taxable.CheckedChanged, txtIL_Account.TextChanged
            _ilLoaded = True
        End Sub

        ''' <summary>
        ''' strValue is reused for both radio pairs, and each value is saved right after it is set.
        ''' </summary>
        Private Sub SaveIlSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "IL Account", txtIL_Account.Text)
            Dim strValue As String
            If rdoIL_Modem.Checked Then
                strValue = "Modem"
            Else
                strValue = "Disk"
            End If
            AppState.Program.SaveSetting("Mag Media Submitter", "IL Filing Type", strValue)

            If rdoIL_Reimbursable.Checked Then
                strValue = "Reimbursable"
            Else
                strValue = "Taxable"
            End If
            AppState.Program.SaveSetting("Mag Media Submitter", "IL Employer Type", strValue)

        End Sub
#End Region

#Region "KY"

        ''' <summary>
        ''' A single account field following the same load-once pattern.
        ''' </summary>
        Private Sub ShowKyPanel()
            If Not _kyLoaded Then
                txtKY_Account.Text = AppState.Program.GetSetting("Mag Media Submitter", "KY Account", "")
                _kyLoaded = False
            End If
            pnlKY.Parent = Me
            pnlKY.Location = tbs.Location
            pnlKY.Size = tbs.Size
            pnlKY.Visible = True
        End Sub

        Private Sub MarkKyChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtKY_Account.TextChanged
            _kyLoaded = True
        End Sub

        Private Sub SaveKySettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "KY Account", txtKY_Account.Text)
        End Sub

#End Region

#Region "LA"

        ''' <summary>
        ''' txtLA_Volume is backed by the shared "Inventory Number" key rather than an LA-specific
        ''' one. It therefore shows whatever CA or VA last saved, and is empty when nothing is
        ''' stored.
        ''' </summary>
        Private Sub ShowLaPanel()
            If Not _laLoaded Then
                txtLA_Account.Text = AppState.Program.GetSetting("Mag Media Submitter", "LA Account", "")
                txtLA_Volume.Text = AppState.Program.GetSetting("Mag Media Submitter", "Inventory Number", "")
                _laLoaded = False
            End If
            pnlLA.Parent = Me
            pnlLA.Location = tbs.Location
            pnlLA.Size = tbs.Size
            pnlLA.Visible = True
        End Sub

        Private Sub MarkLaChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtLA_Volume.TextChanged, txtLA_Account.TextChanged
            _laLoaded = True
        End Sub

        ''' <summary>
        ''' Saving LA overwrites the inventory number that the CA and VA panels read.
        ''' </summary>
        Private Sub SaveLaSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "LA Account", txtLA_Account.Text)
            AppState.Program.SaveSetting("Mag Media Submitter", "Inventory Number", txtLA_Volume.Text)
        End Sub

#End Region

#Region "MD"

        ''' <summary>
        ''' The account comes from settings, and chkMD_Corrected comes through CBool from "0" or
        ''' "1".
        ''' </summary>
        Private Sub ShowMdPanel()
            If Not _mdLoaded Then
                txtMD_Account.Text = AppState.Program.GetSetting("Mag Media Submitter", "MD Account", "")
                chkMD_Corrected.Checked = CBool(AppState.Program.GetSetting("Mag Media Submitter", "MD Corrected", "0"))
                _mdLoaded = False
            End If
            pnlMD.Parent = Me
            pnlMD.Location = tbs.Location
            pnlMD.Size = tbs.Size
            pnlMD.Visible = True
        End Sub

        Private Sub MarkMdChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtMD_Account.TextChanged, chkMD_Corrected.CheckedChanged
            _mdLoaded = True
        End Sub

        ''' <summary>
        ''' The corrected flag is saved as "1" or "0" to match how ShowMdPanel reads it.
        ''' </summary>
        Private Sub SaveMdSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "MD Account", txtMD_Account.Text)
            Dim strValue As String
            If chkMD_Corrected.Checked Then
                strValue = "1"
            Else
                strValue = "0"
            End If
            AppState.Program.SaveSetting("Mag Media Submitter", "MD Corrected", strValue)
        End Sub

#End Region

#Region "MO"

        ''' <summary>
        ''' A single transmitter-number field, loaded only while _moLoaded is False.
        ''' </summary>
        Private Sub ShowMoPanel()
            If Not _moLoaded Then
                txtMO_TransmitterNo.Text = AppState.Program.GetSetting("Mag Media Submitter", "MO Transmitter No", "")
                _moLoaded = False
            End If
            pnlMO.Parent = Me
            pnlMO.Location = tbs.Location
            pnlMO.Size = tbs.Size
            pnlMO.Visible = True
        End Sub

        Private Sub MarkMoChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtMO_TransmitterNo.TextChanged
            _moLoaded = True
        End Sub

        Private Sub SaveMoSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "MO Transmitter No", txtMO_TransmitterNo.Text)
        End Sub

#End Region

#Region "NC"

        ''' <summary>
        ''' Unlike most single-field panels, this one has a non-empty default when no remitter value
        ''' is stored.
        ''' </summary>
        Private Sub ShowNcPanel()
            If Not _ncLoaded Then
                txtNC_Remitter.Text = AppState.Program.GetSetting("Mag Media Submitter", "NC Remitter", "999996")
                _ncLoaded = False
            End If
            pnlNC.Parent = Me
            pnlNC.Location = tbs.Location
            pnlNC.Size = tbs.Size
            pnlNC.Visible = True
        End Sub

        Private Sub MarkNcChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNC_Remitter.TextChanged
            _ncLoaded = True
        End Sub

        ''' <summary>
        ''' The remitter text is saved exactly as typed.
        ''' </summary>
        Private Sub SaveNcSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "NC Remitter", txtNC_Remitter.Text)
        End Sub

#End Region

#Region " NH "

        ''' <summary>
        ''' A single account field following the same load-once pattern.
        ''' </summary>
        Private Sub ShowNhPanel()
            If Not _nhLoaded Then
                txtNH_Account.Text = AppState.Program.GetSetting("Mag Media Submitter", "NH Account", "")
                _nhLoaded = False
            End If
            pnlNH.Parent = Me
            pnlNH.Location = tbs.Location
            pnlNH.Size = tbs.Size
            pnlNH.Visible = True
        End Sub

        Private Sub MarkNhChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNH_Account.TextChanged
            _nhLoaded = True
        End Sub

        Private Sub SaveNhSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "NH Account", txtNH_Account.Text)
        End Sub

#End Region

#Region "NJ"

        ''' <summary>
        ''' Shows the authorization exactly as stored; the text is only upper-cased when it is
        ''' saved.
        ''' </summary>
        Private Sub ShowNjPanel()
            If Not _njLoaded Then
                txtNJ_Mag.Text = AppState.Program.GetSetting("Mag Media Submitter", "NJ Magnetic Authorization", "")
                _njLoaded = False
            End If
            pnlNJ.Parent = Me
            pnlNJ.Location = tbs.Location
            pnlNJ.Size = tbs.Size
            pnlNJ.Visible = True
        End Sub

        Private Sub MarkNjChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNJ_Mag.TextChanged
            _njLoaded = True
        End Sub

        ''' <summary>
        ''' Upper-cases on save, so "ab12" typed here is shown as "AB12" the next time the panel
        ''' loads.
        ''' </summary>
        Private Sub SaveNjSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "NJ Magnetic Authorization", txtNJ_Mag.Text.ToUpper)
        End Sub

#End Region

#Region "NV"

        ''' <summary>
        ''' Loading order does not matter: the flag set by either control's change event is cleared
        ''' once both are filled.
        ''' </summary>
        Private Sub ShowNvPanel()
            If Not _nvLoaded Then
                chkNV_Test.Checked = CBool(AppState.Program.GetSetting("Mag Media Submitter", "NV Test", "0"))
                txtNV_Account.Text = AppState.Program.GetSetting("Mag Media Submitter", "NV Account", "")
                _nvLoaded = False
            End If
            pnlNV.Parent = Me
            pnlNV.Location = tbs.Location
            pnlNV.Size = tbs.Size
            pnlNV.Visible = True
        End Sub


        Private Sub MarkNvChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkNV_Test.CheckedChanged, txtNV_Account.TextChanged
            _nvLoaded = True
        End Sub

        ''' <summary>
        ''' The test flag is saved as "1" or "0", followed by the account text.
        ''' </summary>
        Private Sub SaveNvSettings()
            Dim strTest As String
            If chkNV_Test.Checked Then
                strTest = "1"
            Else
                strTest = "0"
            End If
            AppState.Program.SaveSetting("Mag Media Submitter", "NV Test", strTest)
            AppState.Program.SaveSetting("Mag Media Submitter", "NV Account", txtNV_Account.Text)
        End Sub

#End Region

#Region "NY"

        ''' <summary>
        ''' Only a stored "CD" selects rdoNY_CD; the "Disk" default and any other value select
        ''' rdoNY_Disk.
        ''' </summary>
        Private Sub ShowNyPanel()
            If Not _nyLoaded Then
                Dim strMedia As String = AppState.Program.GetSetting("Mag Media Submitter", "NY Media", "Disk")
                If strMedia = "CD" Then
                    rdoNY_CD.Checked = True
                Else
                    rdoNY_Disk.Checked = True
                End If
                chkNY_Test.Checked = CBool(AppState.Program.GetSetting("Mag Media Submitter", "NY Test", "0"))
                _nyLoaded = False
            End If
            pnlNY.Parent = Me
            pnlNY.Location = tbs.Location
            pnlNY.Size = tbs.Size
            pnlNY.Visible = True
        End Sub

        Private Sub MarkNyChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoNY_CD.CheckedChanged, rdoNY_Disk.CheckedChanged, chkNY_Test.CheckedChanged
            _nyLoaded = True
        End Sub

        ''' <summary>
        ''' Writes "CD" or "Disk", then reuses strValue for the test flag's "1" or "0".
        ''' </summary>
        Private Sub SaveNySettings()
            Dim strValue As String
            If rdoNY_CD.Checked Then
                strValue = "CD"
            Else
                strValue = "Disk"
            End If
            AppState.Program.SaveSetting("Mag Media Submitter", "NY Media", strValue)
            If chkNY_Test.Checked Then
                strValue = "1"
            Else
                strValue = "0"
            End If
            AppState.Program.SaveSetting("Mag Media Submitter", "NY Test", strValue)
        End Sub
#End Region

#Region "OH"

        ''' <summary>
        ''' A single account field following the same load-once pattern.
        ''' </summary>
        Private Sub ShowOhPanel()
            If Not _ohLoaded Then
                txtOH_Account.Text = AppState.Program.GetSetting("Mag Media Submitter", "OH Account", "")
                _ohLoaded = False
            End If
            pnlOH.Parent = Me
            pnlOH.Location = tbs.Location
            pnlOH.Size = tbs.Size
            pnlOH.Visible = True
        End Sub

        Private Sub MarkOhChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtOH_Account.TextChanged
            _ohLoaded = True
        End Sub

        Private Sub SaveOhSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "OH Account", txtOH_Account.Text)
        End Sub
#End Region

#Region "PA"

        ''' <summary>
        ''' A single account field following the same load-once pattern.
        ''' </summary>
        Private Sub ShowPaPanel()
            If Not _paLoaded Then
                txtPA_Account.Text = AppState.Program.GetSetting("Mag Media Submitter", "PA Account", "")
                _paLoaded = False
            End If
            pnlPA.Parent = Me
            pnlPA.Location = tbs.Location
            pnlPA.Size = tbs.Size
            pnlPA.Visible = True
        End Sub

        Private Sub MarkPaChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtPA_Account.TextChanged
            _paLoaded = True
        End Sub

        Private Sub SavePaSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "PA Account", txtPA_Account.Text)
        End Sub

#End Region

#Region " SC "

        ''' <summary>
        ''' Uses the _scLoaded field declared at the top of this class.
        ''' </summary>
        Private Sub ShowScPanel()
            If Not _scLoaded Then
                txtSC_Account.Text = AppState.Program.GetSetting("Mag Media Submitter", "SC Account", "")
                _scLoaded = False
            End If
            pnlSC.Parent = Me
            pnlSC.Location = tbs.Location
            pnlSC.Size = tbs.Size
            pnlSC.Visible = True
        End Sub

        Private Sub MarkScChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSC_Account.TextChanged
            _scLoaded = True
        End Sub



        Private Sub SaveScSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "SC Account", txtSC_Account.Text)
        End Sub

#End Region

#Region " TN "

        ''' <summary>
        ''' _stateFlag21 acts as TN's edit flag in the same load-once pattern.
        ''' </summary>
        Private Sub ShowTnPanel()
            If Not _stateFlag21 Then
                txtTN_Account.Text = AppState.Program.GetSetting("Mag Media Submitter", "TN Account", "")
                _stateFlag21 = False
            End If
            pnlTN.Parent = Me
            pnlTN.Location = tbs.Location
            pnlTN.Size = tbs.Size
            pnlTN.Visible = True
        End Sub

        Private Sub MarkTnChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTN_Account.TextChanged
            _stateFlag21 = True
        End Sub


        Private Sub SaveTnSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "TN Account", txtTN_Account.Text)
        End Sub
#End Region

#Region " VA "

        ''' <summary>
        ''' Only "CD" selects rdoVA_CD. The inventory box reads the shared "Inventory Number" key
        ''' with an empty default, the same key that CA and LA use.
        ''' </summary>
        Private Sub ShowVaPanel()
            If Not _stateFlag23 Then
                Dim strMedia As String = AppState.Program.GetSetting("Mag Media Submitter", "VA Media", "Disk")
                If strMedia = "CD" Then
                    rdoVA_CD.Checked = True
                Else
                    rdoVA_Disk.Checked = True
                End If

                txtVA_VECMM001_Inventory.Text = AppState.Program.GetSetting("Mag Media Submitter", "Inventory Number", "")
                _stateFlag23 = False
            End If
            pnlVA.Parent = Me
            pnlVA.Location = tbs.Location
            pnlVA.Size = tbs.Size
            pnlVA.Visible = True
        End Sub

        Private Sub MarkVaChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoVA_Disk.CheckedChanged, rdoVA_CD.CheckedChanged, txtVA_VECMM001_Inventory.TextChanged
            _stateFlag23 = True
        End Sub

        ''' <summary>
        ''' Writes "CD" or "Disk" for the media value, then the shared inventory number.
        ''' </summary>
        Private Sub SaveVaSettings()
            Dim strValue As String
            If rdoVA_CD.Checked Then
                strValue = "CD"
            Else
                strValue = "Disk"
            End If
            AppState.Program.SaveSetting("Mag Media Submitter", "VA Media", strValue)
            ' VA is saved last in AcceptAndSave, so this value wins when CA or LA also changed the
            ' shared key during the same session.
            AppState.Program.SaveSetting("Mag Media Submitter", "Inventory Number", txtVA_VECMM001_Inventory.Text)
        End Sub

#End Region

#Region " TX "

        ''' <summary>
        ''' Loads the computer, account and media choice only while _txLoaded is False. Only a
        ''' stored "CD" selects rdoTX_CD.
        ''' </summary>
        Private Sub ShowTxPanel()
            If Not _txLoaded Then
                txtTX_Computer.Text = AppState.Program.GetSetting("Mag Media Submitter", "TX Computer", "")
                txtTX_Account.Text = AppState.Program.GetSetting("Mag Media Submitter", "TX Account", "")
                Dim strMedia As String = AppState.Program.GetSetting("Mag Media Submitter", "TX Media", "Disk")
                If strMedia = "CD" Then
                    rdoTX_CD.Checked = True
                Else
                    rdoTX_Disk.Checked = True
                End If
                _txLoaded = False
            End If
            pnlTX.Parent = Me
            pnlTX.Location = tbs.Location
            pnlTX.Size = tbs.Size
            pnlTX.Visible = True
        End Sub

        Private Sub MarkTxChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTX_Computer.TextChanged, txtTX_Account.TextChanged, rdoTX_CD.CheckedChanged, rdoTX_Disk.CheckedChanged
            _txLoaded = True
        End Sub

        ''' <summary>
        ''' Saves all three TX values; the media setting is written as "CD" or "Disk".
        ''' </summary>
        Private Sub SaveTxSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "TX Computer", txtTX_Computer.Text)
            AppState.Program.SaveSetting("Mag Media Submitter", "TX Account", txtTX_Account.Text)

            Dim strValue As String
            If rdoTX_CD.Checked Then
                strValue = "CD"
            Else
                strValue = "Disk"
            End If
            AppState.Program.SaveSetting("Mag Media Submitter", "TX Media", strValue)
        End Sub

#End Region

#Region "WA"

        ''' <summary>
        ''' A single computer field; _stateFlag24 acts as WA's edit flag.
        ''' </summary>
        Private Sub ShowWaPanel()
            If Not _stateFlag24 Then
                txtWA_Computer.Text = AppState.Program.GetSetting("Mag Media Submitter", "WA Computer", "")
                _stateFlag24 = False
            End If
            pnlWA.Parent = Me
            pnlWA.Location = tbs.Location
            pnlWA.Size = tbs.Size
            pnlWA.Visible = True
        End Sub

        Private Sub MarkWaChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtWA_Computer.TextChanged
            _stateFlag24 = True
        End Sub

        Private Sub SaveWaSettings()
            AppState.Program.SaveSetting("Mag Media Submitter", "WA Computer", txtWA_Computer.Text)
        End Sub

#End Region

        ''' <summary>
        ''' Shown for any key with no state panel. The label takes the selected item's display name,
        ''' so the user can see which state has no settings on this form.
        ''' </summary>
        Private Sub ShowNonePanel()
            lblState.Text = DirectCast(lst.SelectedItem, cListItem).Display
            pnlNone.Parent = Me
            pnlNone.Location = tbs.Location
            pnlNone.Size = tbs.Size
            pnlNone.Visible = True
        End Sub

#End Region

        ''' <summary>
        ''' Closes without calling any Save method, so all edits are dropped. A modal form closed
        ''' this way reports DialogResult.Cancel.
        ''' </summary>
        Private Sub OnCancel(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
            Close()
        End Sub

        Private Sub OnHelpClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
            ShowHelp()
        End Sub

        ''' <summary>
        ''' Marking the request handled stops it from passing on to parent controls, so only this
        ''' form's help topic opens.
        ''' </summary>
        Private Sub OnHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
            hlpevent.Handled = True
            ShowHelp()
        End Sub

        ''' <summary>
        ''' The Help button and F1 both end up here, opening the "MMSubmitter" topic with the main
        ''' form as owner.
        ''' </summary>
        Private Sub ShowHelp()
            cGen.ShowHelpTopic(AppState.MainForm, "MMSubmitter")
        End Sub
    End Class
End Namespace
