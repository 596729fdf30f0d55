' Edits one company's settings in the VALSANEX service: how user names and passwords are made for
' new accounts, which payroll employees and recipients get accounts, a color scheme, two header
' logos, and a report launcher. On Load the company record is fetched into moCompany and only the
' Options tab is filled; the other tabs fill on first selection, each guarded by its mbLoaded
' flag. Color and logo edits change only moCompany or the preview controls until OK, which writes
' the option settings, copies the preview colors back and calls Company_Save. The employee and
' recipient Update buttons save accounts at once, so Cancel does not undo them.
Imports System.Data.OleDb
Imports System.IO

Namespace RenbeTix
Public Class frmVALSANEX_Manager

#Region " Declarations "

    ''' <summary>
    ''' Company record fetched in Load before any tab code runs. The theme combo and logo buttons
    ''' write into it directly, and btnOK_Click sends it back whole through Company_Save.
    ''' </summary>
    Dim moCompany As VALSANEX.cCompany
    ''' <summary>
    ''' Set by any change to an Options tab control. OptionsTabPage_Load clears it after filling the
    ''' controls, because filling them fires the same change handler.
    ''' </summary>
    Dim mbSaveNecessaryOptions As Boolean = False
    Dim mbSaveNecessaryPersonnel As Boolean = False
    Dim mbSaveNecessaryLogos As Boolean = False
    ''' <summary>
    ''' mbLoadedOptions, mbLoadedColorScheme, mbLoadedEmployees and mbLoadedRecipients let their tab
    ''' loaders run once per form instance, so going back to a tab does not reload it and wipe
    ''' unsaved edits.
    ''' </summary>
    Dim mbLoadedOptions As Boolean = False
    ''' <summary>
    ''' When true, OK copies the preview colors into moCompany. AppearanceTabPage_Load clears it
    ''' after setting the theme combo, because that fires cboColors_SelectedIndexChanged, which sets
    ''' it.
    ''' </summary>
    Dim mbSaveNecessaryColorScheme As Boolean = False
    Dim mbLoadedColorScheme As Boolean = False
    Dim mbLoadedLogos As Boolean = False
    Dim mbLoadedEmployees As Boolean = False
    Dim mbLoadedRecipients As Boolean = False

#End Region

#Region " Form-Level Operations "

    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Must come first: every later step reads or writes moCompany.
        moCompany = cVALSANEX.Service.Company_Load(cVALSANEX.CurrentUser.IdCompany)
        ' The name box shows the session's company name, not moCompany's. OK copies the session
        ' name into moCompany when the two differ.
        txtCoName.Text = Reports.AppState.Session.Co.Name
        txtIdCompany.Text = moCompany.Id.ToString
        ' Loaded up front even if the tab is never opened, because the Update buttons on the
        ' Employees and Recipients tabs read these radio buttons and the password controls.
        OptionsTabPage_Load()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainTabs.SelectedIndexChanged
        ' Dispatch is by the tab's Name string, so renaming a tab page stops its loader from
        ' running. tabReports has no loader.
        Select Case CType(sender, TabControl).SelectedTab.Name
            Case "tabOptions"
                OptionsTabPage_Load()
            Case "tabEmployees"
                EmployeesTabPage_Load()
            Case "tabRecipients"
                RecipientsTabPage_Load()
            Case "tabAppearance"
                AppearanceTabPage_Load()
            Case "tabReports"

        End Select
    End Sub

#End Region

#Region "OK, Cancel, and Help Buttons"

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' When the user check fails, nothing is saved and the form stays open without a message.
        If cVALSANEX.CurrentUserIsValid Then

            If Reports.AppState.Session.Co.Name <> moCompany.CompanyName Then
                moCompany.CompanyName = Reports.AppState.Session.Co.Name
            End If

            ' Encoding shared with OptionsTabPage_Load: FLast is 0, FirstLast is 1, and any other
            ' choice (employee number) is 2.
            If mbSaveNecessaryOptions Then
                Dim iff As Integer
                If rdoUserNames_FLast.Checked Then
                    iff = 0
                ElseIf rdoUserNames_FirstLast.Checked Then
                    iff = 1
                Else
                    iff = 2
                End If
                Reports.AppState.Session.Co.SaveSetting("Time On Line", "User Name Option", iff)

                ' Random is 0. Fixed is 1.
                If rdoPasswords_Random.Checked Then
                    iff = 0
                Else
                    iff = 1
                End If
                Reports.AppState.Session.Co.SaveSetting("Time On Line", "Passwords Option", iff)

                ' The fixed-password text and the require-change flag are written whichever
                ' password mode is selected.
                Reports.AppState.Session.Co.SaveSetting("Time On Line", "Password", txtPasswords_Fixed.Text)
                Reports.AppState.Session.Co.SaveSetting("Time On Line", "Password Change", chkPasswords_RequireChange.Checked)

            End If

            ' Colors are read from the preview labels: area colors from BackColor and text colors
            ' from ForeColor. Whatever a dialog or theme set last is what gets stored.
            If mbSaveNecessaryColorScheme Then
                moCompany.Color_Header = cVALSANEX_Support.ColorToHex(dspColor_Header.BackColor)
                moCompany.Color_HeaderText = cVALSANEX_Support.ColorToHex(dspColor_HeaderText.ForeColor)
                moCompany.Color_Body = cVALSANEX_Support.ColorToHex(dspColor_Body.BackColor)
                moCompany.Color_BodyText = cVALSANEX_Support.ColorToHex(dspColor_BodyText.ForeColor)
                moCompany.Color_Border = cVALSANEX_Support.ColorToHex(dspColor_Border.BackColor)
                moCompany.Color_BorderText = cVALSANEX_Support.ColorToHex(dspColor_BorderText.ForeColor)
                moCompany.Color_Control = cVALSANEX_Support.ColorToHex(dspColor_Control.BackColor)
                moCompany.Color_ControlText = cVALSANEX_Support.ColorToHex(dspColor_ControlText.ForeColor)
            End If

            ' Saves the whole record, so logo changes and the company name are sent even when
            ' neither flag is set. The form closes only on Modified; any other result keeps it
            ' open so the user can try again.
            If cVALSANEX.Service.Company_Save(moCompany) = VALSANEX.Result.Modified Then
                Me.Close()
            Else
                MessageBox.Show("Unable to update the Time-on-Line system")
            End If

        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

#Region "Tab: Options"

    ''' <summary>
    ''' Reads the stored settings, defaulting to "0", "0" and "True". With no settings stored, that
    ''' gives FLast names, random passwords and a required change.
    ''' </summary>
    Private Sub OptionsTabPage_Load()

        If Not mbLoadedOptions Then

            Dim iff As Integer

            '' User Name Options
            iff = Reports.AppState.Session.Co.GetSetting("Time On Line", "User Name Option", "0")
            ' Any stored value other than 0 or 1 selects the employee-number option, matching the
            ' Else branch in btnOK_Click.
            If iff = 0 Then
                rdoUserNames_FLast.Checked = True
            ElseIf iff = 1 Then
                rdoUserNames_FirstLast.Checked = True
            Else
                rdoUserNames_EmNumber.Checked = True
            End If

            '' Password Options
            iff = Reports.AppState.Session.Co.GetSetting("Time On Line", "Passwords Option", "0")
            If iff = 0 Then
                rdoPasswords_Random.Checked = True
            Else
                rdoPasswords_Fixed.Checked = True
                ' The stored password is put in the text box only when fixed mode is stored.
                txtPasswords_Fixed.Text = Reports.AppState.Session.Co.GetSetting("Time On Line", "Password", "")
            End If
            ' The stored string is converted to Boolean, so the default "True" checks the box.
            chkPasswords_RequireChange.Checked = Reports.AppState.Session.Co.GetSetting("Time On Line", "Password Change", "True")

            ' Filling the controls above fired OptionsControl_CheckedChanged, so the flag is
            ' cleared to mark the loaded values as unchanged.
            mbSaveNecessaryOptions = False
            mbLoadedOptions = True
        End If

    End Sub

    ''' <summary>
    ''' One handler for every Options control, including each keystroke in the fixed-password box.
    ''' </summary>
    Private Sub OptionsControl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoUserNames_FirstLast.CheckedChanged, rdoUserNames_FLast.CheckedChanged, rdoUserNames_EmNumber.CheckedChanged, rdoPasswords_Fixed.CheckedChanged, rdoPasswords_Random.CheckedChanged, chkPasswords_RequireChange.CheckedChanged, txtPasswords_Fixed.TextChanged
        mbSaveNecessaryOptions = True
    End Sub

#End Region

#Region "Tab: Employees"

    ''' <summary>
    ''' Fills the payroll list and the account list once. Later refreshes of the account list come
    ''' from the Update button.
    ''' </summary>
    Private Sub EmployeesTabPage_Load()

        If Not mbLoadedEmployees Then
            LoadAvailableEmployees()
            LoadActiveEmployees()
            mbSaveNecessaryPersonnel = False
            mbLoadedEmployees = True
        End If

    End Sub

    ''' <summary>
    ''' Reads aEm rows whose Status is 1, in ListPosition order, through the session's shared
    ''' command. Each row becomes a cListItem that shows the formatted name and keeps the row Id,
    ''' which btnEmployees_Update_Click uses to load the employee.
    ''' </summary>
    Private Sub LoadAvailableEmployees()
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix" & _
            " FROM aEm" & _
            " WHERE Status =" & 1 & _
            " ORDER BY ListPosition"
        Dim oReader As OleDbDataReader = Reports.AppState.Session.Co.Cmd.ExecuteReader
        lstEmployees_Payroll.Items.Clear()
        lstEmployees_Payroll.DisplayMember = "Display"
        Do While (oReader.Read)
            ' Names are formatted with the session's NameFormat, so the list follows the same name
            ' style as elsewhere in the session.
            lstEmployees_Payroll.Items.Add(New cListItem( _
                RenbeTix.Support.cGen.FormatName(Reports.AppState.Session.Co.NameFormat, _
                    oReader.Item("FirstName"), oReader.Item("MiddleName"), oReader.Item("LastName"), _
                    oReader.Item("Prefix"), oReader.Item("Suffix")), _
                CInt(oReader.Item("Id"))))
        Loop
        ' The reader must be closed before the shared command's connection can run another
        ' command.
        oReader.Close()
    End Sub

    ''' <summary>
    ''' Lists the accounts the service already holds. It is rebuilt after each Update.
    ''' </summary>
    Private Sub LoadActiveEmployees()
        lstEmployees_TimeOnLine.Items.Clear()
        lstEmployees_TimeOnLine.DisplayMember = "Display"
        lstEmployees_TimeOnLine.Items.AddRange(cVALSANEX.Service.Employee_GetEmployeeList)
    End Sub

    ''' <summary>
    ''' For each selected payroll employee, loads the service account by the employee's GUID. Role,
    ''' flags, status, name parts and number are always overwritten. User name, password and
    ''' supervisor fields are set only when the account's Id is 0, so existing accounts keep their
    ''' credentials.
    ''' </summary>
    Private Sub btnEmployees_Update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmployees_Update.Click
        Dim bSkipEmployee As Boolean, iCntr As Integer, sGUID As String, PersonName As String

        For Each oItem As cListItem In lstEmployees_Payroll.SelectedItems

            bSkipEmployee = False
            ' Every use of New Reports.Employee below builds a fresh object from the same Id, once
            ' per field read.
            sGUID = New Reports.Employee(oItem.Id, True).EmGUID
            Dim moEmployee As VALSANEX.cEmployee = cVALSANEX.Service.Employee_LoadFromGUID(sGUID)
            With moEmployee
                .EmGUID = sGUID
                .IdRole = 2
                .CanAccessSystem = True
                .IsEmployee = True
                .IsRecipient = False
                .Status = VALSANEX.Status.Active

                .Prefix = New Reports.Employee(oItem.Id, True).Name.Prefix
                .FirstName = New Reports.Employee(oItem.Id, True).Name.First
                .MiddleName = New Reports.Employee(oItem.Id, True).Name.Middle
                .LastName = New Reports.Employee(oItem.Id, True).Name.Last
                .Suffix = New Reports.Employee(oItem.Id, True).Name.Suffix

                .EmNumber = New Reports.Employee(oItem.Id, True).EmNumber

                ' An Id of 0 is treated as an account that has not been saved yet, and only these
                ' get credentials.
                If .Id = 0 Then
                    ' User name source: the last-comma-first-initial form, trimmed and with
                    ' punctuation stripped; or first-last with punctuation stripped; or the
                    ' employee number as is. A blank number marks the employee to be skipped.
                    If rdoUserNames_FLast.Checked Then
                        PersonName = New Reports.Employee(oItem.Id, True).Name.FormattedAs(RenbeTix.Support.cEnum.FormatName.LastCommaFirstI_Middle).Trim
                        PersonName = cVALSANEX_Support.StripPunctuation(PersonName)
                    ElseIf rdoUserNames_FirstLast.Checked Then
                        PersonName = New Reports.Employee(oItem.Id, True).Name.FormattedAs(RenbeTix.Support.cEnum.FormatName.First_Last)
                        PersonName = cVALSANEX_Support.StripPunctuation(PersonName)
                    Else
                        PersonName = New Reports.Employee(oItem.Id, True).EmNumber
                        ' A blank employee number cannot serve as a user name, so this employee is
                        ' not saved at all.
                        If PersonName.Trim.Length = 0 Then
                            bSkipEmployee = True
                        End If
                    End If
                    Dim sUserName As String = PersonName
                    iCntr = 0
                    ' Appends a counter to the base name until the service reports it free. For
                    ' example, if "jdoe" and "jdoe1" are taken, the result is "jdoe2". The counter
                    ' replaces the previous suffix rather than stacking onto it.
                    Do While cVALSANEX.Service.Employee_UserNameIsInUse(sUserName) = VALSANEX.Result.Yes
                        iCntr += 1
                        sUserName = PersonName & iCntr.ToString
                    Loop
                    .UserName = sUserName

                    ' Random mode makes a separate password for each account. Fixed mode gives
                    ' every new account the same text from the Options tab.
                    If rdoPasswords_Random.Checked Then
                        .Password = cVALSANEX_Support.GenerateRandomPassword()
                    Else
                        .Password = txtPasswords_Fixed.Text
                    End If
                    .MustChangePassword = chkPasswords_RequireChange.Checked

                    .IsSupervisor = False
                    .IdSupervisor = 0
                    .IdAddressRule = 1
                End If

                ' The result of Employee_Save is not checked.
                If Not bSkipEmployee Then
                    cVALSANEX.Service.Employee_Save(moEmployee)
                End If

            End With

        Next

        ' Only the account list is refreshed. The payroll list and its selection stay as they
        ' were.
        LoadActiveEmployees()
    End Sub

#End Region

#Region "Tab: Recipients"

    ''' <summary>
    ''' Same once-only loading as the Employees tab, using the recipient lists.
    ''' </summary>
    Private Sub RecipientsTabPage_Load()

        If Not mbLoadedRecipients Then
            LoadAvailableRecipients()
            LoadActiveRecipients()
            mbSaveNecessaryPersonnel = False
            mbLoadedRecipients = True
        End If

    End Sub

    ''' <summary>
    ''' Reads aRc rows whose Status is 1 and FormType is 1, in ListPosition order, into cListItems
    ''' that keep the row Id.
    ''' </summary>
    Private Sub LoadAvailableRecipients()
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix" & _
            " FROM aRc" & _
            " WHERE Status =" & 1 & " AND FormType = " & 1 & _
            " ORDER BY ListPosition"
        Dim oReader As OleDbDataReader = Reports.AppState.Session.Co.Cmd.ExecuteReader
        lstRecipients_Payroll.Items.Clear()
        lstRecipients_Payroll.DisplayMember = "Display"
        Do While (oReader.Read)
            lstRecipients_Payroll.Items.Add(New cListItem( _
                RenbeTix.Support.cGen.FormatName(Reports.AppState.Session.Co.NameFormat, _
                    oReader.Item("FirstName"), oReader.Item("MiddleName"), oReader.Item("LastName"), _
                    oReader.Item("Prefix"), oReader.Item("Suffix")), _
                CInt(oReader.Item("Id"))))
        Loop
        ' Closed before the shared command's connection is used again.
        oReader.Close()
    End Sub

    Private Sub LoadActiveRecipients()
        lstRecipients_TimeOnLine.Items.Clear()
        lstRecipients_TimeOnLine.DisplayMember = "Display"
        lstRecipients_TimeOnLine.Items.AddRange(cVALSANEX.Service.Employee_GetRecipientList)
    End Sub

    Private Sub btnRecipients_Update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecipients_Update.Click
        Dim bSkipEmployee As Boolean, iCntr As Integer, sGUID As String, PersonName As String

        ' Same flow as btnEmployees_Update_Click, but each Reports.Recipient is built once and
        ' reused. Accounts are flagged as recipients, not employees.
        For Each employee As cListItem In lstRecipients_Payroll.SelectedItems

            bSkipEmployee = False
            Dim oRc As New Reports.Recipient(employee.Id)
            sGUID = oRc.RcGUID
            Dim moEmployee As VALSANEX.cEmployee = cVALSANEX.Service.Employee_LoadFromGUID(sGUID)
            With moEmployee
                .EmGUID = sGUID
                .IdRole = 2
                .CanAccessSystem = True
                .IsEmployee = False
                .IsRecipient = True
                .Status = VALSANEX.Status.Active

                .Prefix = oRc.Name.Prefix
                .FirstName = oRc.Name.First
                .MiddleName = oRc.Name.Middle
                .LastName = oRc.Name.Last
                .Suffix = oRc.Name.Suffix

                ' The recipient's FederalEIN fills the EmNumber field, and in number mode it also
                ' becomes the user name.
                .EmNumber = oRc.FederalEIN

                If .Id = 0 Then
                    If rdoUserNames_FLast.Checked Then
                        PersonName = oRc.Name.FormattedAs(RenbeTix.Support.cEnum.FormatName.LastCommaFirstI_Middle).Trim
                        PersonName = cVALSANEX_Support.StripPunctuation(PersonName)
                    ElseIf rdoUserNames_FirstLast.Checked Then
                        PersonName = oRc.Name.FormattedAs(RenbeTix.Support.cEnum.FormatName.First_Last)
                        PersonName = cVALSANEX_Support.StripPunctuation(PersonName)
                    Else
                        ' A blank FederalEIN skips this recipient, just as a blank employee number
                        ' does.
                        PersonName = oRc.FederalEIN
                        If PersonName.Trim.Length = 0 Then
                            bSkipEmployee = True
                        End If
                    End If
                    Dim sUserName As String = PersonName
                    iCntr = 0
                    ' Same counter suffixing as for employees. Employee and recipient user names
                    ' are checked through the same call.
                    Do While cVALSANEX.Service.Employee_UserNameIsInUse(sUserName) = VALSANEX.Result.Yes
                        iCntr += 1
                        sUserName = PersonName & iCntr.ToString
                    Loop
                    .UserName = sUserName

                    If rdoPasswords_Random.Checked Then
                        .Password = cVALSANEX_Support.GenerateRandomPassword()
                    Else
                        .Password = txtPasswords_Fixed.Text
                    End If
                    .MustChangePassword = chkPasswords_RequireChange.Checked

                    .IsSupervisor = False
                    .IdSupervisor = 0
                    .IdAddressRule = 1
                End If

                If Not bSkipEmployee Then
                    cVALSANEX.Service.Employee_Save(moEmployee)
                End If

            End With

        Next

        ' Refreshes the recipient account list from the service.
        LoadActiveRecipients()
    End Sub

#End Region

#Region "Tab: Appearance"

    ''' <summary>
    ''' Setting index 0 fires cboColors_SelectedIndexChanged, which reaches the Case Else branch and
    ''' changes nothing in moCompany. LoadColorScheme then paints the previews from the stored
    ''' company colors.
    ''' </summary>
    Private Sub AppearanceTabPage_Load()

        If Not mbLoadedColorScheme Then
            cboColors.SelectedIndex = 0
            LoadColorScheme()
            mbSaveNecessaryColorScheme = False
            mbLoadedColorScheme = True
        End If

    End Sub

    ''' <summary>
    ''' Each color button opens a dialog seeded with the current preview color and updates the
    ''' preview only on OK. Area-color buttons also set the back color of the matching text sample,
    ''' so the text is previewed on its new background.
    ''' </summary>
    Private Sub btnColor_Body_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor_Body.Click
        Dim dialog As ColorDialog = Nothing
        dialog = New ColorDialog()
        dialog.FullOpen = True
        dialog.Color = dspColor_Body.BackColor
        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            dspColor_Body.BackColor = dialog.Color
            dspColor_BodyText.BackColor = dialog.Color
            mbSaveNecessaryColorScheme = True
        End If
    End Sub

    ''' <summary>
    ''' Text-color buttons change only the ForeColor of their sample label.
    ''' </summary>
    Private Sub btnColor_BodyText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor_BodyText.Click
        Dim dialog As ColorDialog = Nothing
        dialog = New ColorDialog()
        dialog.FullOpen = True
        dialog.Color = dspColor_BodyText.ForeColor
        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            dspColor_BodyText.ForeColor = dialog.Color
            mbSaveNecessaryColorScheme = True
        End If
    End Sub

    ''' <summary>
    ''' Border area color. Its text sample's background follows it.
    ''' </summary>
    Private Sub btnColor_Border_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor_Border.Click
        Dim dialog As ColorDialog = Nothing
        dialog = New ColorDialog()
        dialog.FullOpen = True
        dialog.Color = dspColor_Border.BackColor
        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            dspColor_Border.BackColor = dialog.Color
            dspColor_BorderText.BackColor = dialog.Color
            mbSaveNecessaryColorScheme = True
        End If
    End Sub

    ''' <summary>
    ''' Only the border text sample's ForeColor changes.
    ''' </summary>
    Private Sub btnColor_BorderText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor_BorderText.Click
        Dim dialog As ColorDialog = Nothing
        dialog = New ColorDialog()
        dialog.FullOpen = True
        dialog.Color = dspColor_BorderText.ForeColor
        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            dspColor_BorderText.ForeColor = dialog.Color
            mbSaveNecessaryColorScheme = True
        End If
    End Sub

    ''' <summary>
    ''' The header color also becomes the background of both logo panels, so the logos are previewed
    ''' on the header color.
    ''' </summary>
    Private Sub btnColor_Header_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor_Header.Click
        Dim dialog As ColorDialog = Nothing
        dialog = New ColorDialog()
        dialog.FullOpen = True
        dialog.Color = dspColor_Header.BackColor
        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            dspColor_Header.BackColor = dialog.Color
            dspColor_HeaderText.BackColor = dialog.Color
            pnlLogos_Left.BackColor = dialog.Color
            pnlLogos_Right.BackColor = dialog.Color
            mbSaveNecessaryColorScheme = True
        End If
    End Sub

    ''' <summary>
    ''' Only the header text sample's ForeColor changes.
    ''' </summary>
    Private Sub btnColor_HeaderText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor_HeaderText.Click
        Dim dialog As ColorDialog = Nothing
        dialog = New ColorDialog()
        dialog.FullOpen = True
        dialog.Color = dspColor_HeaderText.ForeColor
        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            dspColor_HeaderText.ForeColor = dialog.Color
            mbSaveNecessaryColorScheme = True
        End If
    End Sub

    ''' <summary>
    ''' Control area color. Its text sample's background follows it.
    ''' </summary>
    Private Sub btnColor_Control_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor_Control.Click
        Dim dialog As ColorDialog = Nothing
        dialog = New ColorDialog()
        dialog.FullOpen = True
        dialog.Color = dspColor_Control.BackColor
        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            dspColor_Control.BackColor = dialog.Color
            dspColor_ControlText.BackColor = dialog.Color
            mbSaveNecessaryColorScheme = True
        End If
    End Sub

    ''' <summary>
    ''' Only the control text sample's ForeColor changes.
    ''' </summary>
    Private Sub btnColor_ControlText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor_ControlText.Click
        Dim dialog As ColorDialog = Nothing
        dialog = New ColorDialog()
        dialog.FullOpen = True
        dialog.Color = dspColor_ControlText.ForeColor
        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            dspColor_ControlText.ForeColor = dialog.Color
            mbSaveNecessaryColorScheme = True
        End If
    End Sub

    ''' <summary>
    ''' Indexes 1 to 5 pick a built-in theme, which is written straight into moCompany before the
    ''' previews are reloaded. Index 0 or any other index leaves the colors alone, but the save flag
    ''' is still set.
    ''' </summary>
    Private Sub cboColors_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboColors.SelectedIndexChanged
        Dim ColorScheme As cVALSANEX_Support.ColorScheme = New cVALSANEX_Support.ColorScheme
        Select Case cboColors.SelectedIndex
            Case 1
                ColorScheme = cVALSANEX_Support.CreateNavyTheme()

            Case 2
                ColorScheme = cVALSANEX_Support.CreateBrownTheme()

            Case 3
                ColorScheme = cVALSANEX_Support.CreateGreenTheme()

            Case 4
                ColorScheme = cVALSANEX_Support.CreateRedTheme()

            Case 5
                ColorScheme = cVALSANEX_Support.CreateGreyTheme()

            Case Else
                ColorScheme = Nothing
        End Select
        If Not IsNothing(ColorScheme) Then
            ' Theme roles map to company fields like this: Primary goes to Header, Accent to Body,
            ' Text to BodyText, Emphasis to Border, Background to Control and Shadow to
            ' ControlText.
            moCompany.Color_Header = ColorScheme.Primary
            moCompany.Color_HeaderText = ColorScheme.PrimaryText
            moCompany.Color_Body = ColorScheme.Accent
            moCompany.Color_BodyText = ColorScheme.Text
            moCompany.Color_Border = ColorScheme.Emphasis
            moCompany.Color_BorderText = ColorScheme.EmphasisText
            moCompany.Color_Control = ColorScheme.Background
            moCompany.Color_ControlText = ColorScheme.Shadow
            ' Repaints the previews from moCompany, so OK later reads the theme colors back from
            ' the labels.
            LoadColorScheme()
        End If
        mbSaveNecessaryColorScheme = True
    End Sub

    ''' <summary>
    ''' The values come from the preview labels, so unsaved picks are stored too. moCompany is not
    ''' changed, and no OK is needed.
    ''' </summary>
    Private Sub lnkColors_SaveDefault_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkColors_SaveDefault.LinkClicked
        ' Saved in the program settings under "VALSANEX" rather than in the company, so it applies
        ' only to companies created later. The key names differ from the company fields: the body
        ' color is "Color Background" and the body text color is "Color Button Text".
        Reports.AppState.Session.Pg.SaveSetting("VALSANEX", "Color Background", cVALSANEX_Support.ColorToHex(dspColor_Body.BackColor))
        Reports.AppState.Session.Pg.SaveSetting("VALSANEX", "Color Header", cVALSANEX_Support.ColorToHex(dspColor_Header.BackColor))
        Reports.AppState.Session.Pg.SaveSetting("VALSANEX", "Color Header Text", cVALSANEX_Support.ColorToHex(dspColor_HeaderText.ForeColor))
        Reports.AppState.Session.Pg.SaveSetting("VALSANEX", "Color Border", cVALSANEX_Support.ColorToHex(dspColor_Border.BackColor))
        Reports.AppState.Session.Pg.SaveSetting("VALSANEX", "Color Border Text", cVALSANEX_Support.ColorToHex(dspColor_BorderText.ForeColor))
        Reports.AppState.Session.Pg.SaveSetting("VALSANEX", "Color Control", cVALSANEX_Support.ColorToHex(dspColor_Control.BackColor))
        Reports.AppState.Session.Pg.SaveSetting("VALSANEX", "Color Control Text", cVALSANEX_Support.ColorToHex(dspColor_ControlText.ForeColor))
        Reports.AppState.Session.Pg.SaveSetting("VALSANEX", "Color Button Text", cVALSANEX_Support.ColorToHex(dspColor_BodyText.ForeColor))
        MessageBox.Show("The current color scheme will be the default for all new companies.", "Color Scheme Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Turns moCompany's hex color strings into preview colors. Each text sample takes its area
    ''' color as background and its text color as foreground, and both logo panels take the header
    ''' color. btnOK_Click reverses this with ColorToHex.
    ''' </summary>
    Private Sub LoadColorScheme()
        dspColor_Header.BackColor = cVALSANEX_Support.ColorFromHex(moCompany.Color_Header)
        dspColor_HeaderText.BackColor = cVALSANEX_Support.ColorFromHex(moCompany.Color_Header)
        dspColor_HeaderText.ForeColor = cVALSANEX_Support.ColorFromHex(moCompany.Color_HeaderText)
        pnlLogos_Left.BackColor = dspColor_Header.BackColor
        pnlLogos_Right.BackColor = dspColor_Header.BackColor

        dspColor_Body.BackColor = cVALSANEX_Support.ColorFromHex(moCompany.Color_Body)
        dspColor_BodyText.BackColor = cVALSANEX_Support.ColorFromHex(moCompany.Color_Body)
        dspColor_BodyText.ForeColor = cVALSANEX_Support.ColorFromHex(moCompany.Color_BodyText)

        dspColor_Border.BackColor = cVALSANEX_Support.ColorFromHex(moCompany.Color_Border)
        dspColor_BorderText.BackColor = cVALSANEX_Support.ColorFromHex(moCompany.Color_Border)
        dspColor_BorderText.ForeColor = cVALSANEX_Support.ColorFromHex(moCompany.Color_BorderText)

        dspColor_Control.BackColor = cVALSANEX_Support.ColorFromHex(moCompany.Color_Control)
        dspColor_ControlText.BackColor = cVALSANEX_Support.ColorFromHex(moCompany.Color_Control)
        dspColor_ControlText.ForeColor = cVALSANEX_Support.ColorFromHex(moCompany.Color_ControlText)
    End Sub

    ''' <summary>
    ''' Scales the chosen image to at most 150 pixels wide and then at most 50 high, keeping the
    ''' aspect ratio. It stores the result as PNG bytes in moCompany.Logo_Left, which the Paint
    ''' handler draws and OK saves.
    ''' </summary>
    Private Sub btnLogos_LeftLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogos_LeftLoad.Click

        Dim dialog As OpenFileDialog = Nothing
        dialog = New OpenFileDialog()
        dialog.FileName = ""
        dialog.Filter = "Portable Network Graphics Files (*.png)|*.png|Graphics Files (*.bmp, *.jpg, *.png)|*.bmp;*.jpg;*.png|All Files (*.*)|*.*"
        dialog.FilterIndex = 0
        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim img As System.Drawing.Image = Nothing
            Dim bmp1 As System.Drawing.Bitmap = Nothing
            Dim bmp2 As System.Drawing.Bitmap = Nothing
            Dim ratio As Double
            Dim w As Integer
            Dim h As Integer
            Try
                img = Image.FromFile(dialog.FileName)

                ' Width step. For example, a 600×300 image gives a ratio of 0.25 and becomes
                ' 150×75.
                If img.Size.Width > 150 Then
                    ratio = 150 / img.Size.Width
                    w = img.Width * ratio
                    h = img.Height * ratio
                    bmp1 = New Drawing.Bitmap(img, w, h)
                Else
                    ' A copy at the original size lets img be disposed, which releases the file
                    ' that Image.FromFile holds open.
                    bmp1 = New Drawing.Bitmap(img, img.Width, img.Height)
                End If
                img.Dispose()
                img = Nothing

                ' Height step. Continuing the example, 50/75 ≈ 0.667 turns 150×75 into 100×50.
                If bmp1.Height > 50 Then
                    ratio = 50 / bmp1.Size.Height
                    w = bmp1.Width * ratio
                    h = bmp1.Height * ratio
                    bmp2 = New Drawing.Bitmap(bmp1, w, h)
                Else
                    ' bmp2 can be the same object as bmp1. The Finally block compares them by
                    ' reference so that one bitmap is not disposed twice.
                    bmp2 = bmp1
                End If

                Dim mstream As New MemoryStream()
                bmp2.Save(mstream, System.Drawing.Imaging.ImageFormat.Png)
                ' The array is sized to the exact PNG length before the stream is rewound and
                ' copied into it.
                ReDim moCompany.Logo_Left(CInt(mstream.Length) - 1)
                mstream.Seek(0, System.IO.SeekOrigin.Begin)
                mstream.Read(moCompany.Logo_Left, 0, mstream.Length)
                mstream.Close()
                mstream = Nothing

                ' Refresh raises the Paint handler, which draws from the bytes. The picture box's
                ' Image property is not used.
                picLogos_Left.Refresh()

            Catch ex As Exception
                ' A failure before the ReDim leaves the previous logo bytes in place.
                MessageBox.Show("The image could not be loaded. Make sure that it is a valid image file. It should have a *.PNG extension.", "Unable to Load Image File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If Not IsNothing(img) Then img.Dispose()
                If Not IsNothing(bmp2) AndAlso Not bmp2 Is bmp1 Then bmp2.Dispose()
                If Not IsNothing(bmp1) Then bmp1.Dispose()
                ' The file dialog can change the process's current directory. This sets it back to
                ' the executable's folder after every attempt, whether it succeeded or failed.
                Dim sFile As String = Application.ExecutablePath
                sFile = System.IO.Path.GetDirectoryName(sFile)
                Directory.SetCurrentDirectory(sFile)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Decodes the stored bytes on every paint and draws them at the left edge. Images shorter than
    ''' 50 pixels are centred vertically: a height of 30 gives an offset of 10.
    ''' </summary>
    Private Sub picLogos_Left_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picLogos_Left.Paint

        If Not IsNothing(moCompany.Logo_Left) Then
            Dim iff As Integer = 0
            Dim bmp As System.Drawing.Bitmap = New Drawing.Bitmap(New IO.MemoryStream(moCompany.Logo_Left, 0, moCompany.Logo_Left.Length))
            If bmp.Height < 50 Then
                iff = (50 - bmp.Height) / 2
            End If
            e.Graphics.DrawImage(bmp, 0, iff)
            bmp.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Nothing in moCompany means no left logo once OK saves the record.
    ''' </summary>
    Private Sub btnLogos_LeftClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogos_LeftClear.Click
        moCompany.Logo_Left = Nothing
        picLogos_Left.Image = Nothing
        picLogos_Left.Refresh()
    End Sub

    ''' <summary>
    ''' Same scaling and PNG storage as btnLogos_LeftLoad_Click, but into Logo_Right and the right
    ''' preview.
    ''' </summary>
    Private Sub btnLogos_RightLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogos_RightLoad.Click

        Dim dialog As OpenFileDialog = Nothing
        dialog = New OpenFileDialog()
        dialog.FileName = ""
        dialog.Filter = "Portable Network Graphics Files (*.png)|*.png|Graphics Files (*.bmp, *.jpg, *.png)|*.bmp;*.jpg;*.png|All Files (*.*)|*.*"
        dialog.FilterIndex = 0
        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim img As System.Drawing.Image = Nothing
            Dim bmp1 As System.Drawing.Bitmap = Nothing
            Dim bmp2 As System.Drawing.Bitmap = Nothing
            Dim ratio As Double
            Dim w As Integer
            Dim h As Integer
            Try

                img = Image.FromFile(dialog.FileName)
                If img.Size.Width > 150 Then
                    ratio = 150 / img.Size.Width
                    w = img.Width * ratio
                    h = img.Height * ratio
                    bmp1 = New Drawing.Bitmap(img, w, h)
                Else
                    bmp1 = New Drawing.Bitmap(img, img.Width, img.Height)
                End If
                img.Dispose()
                img = Nothing

                If bmp1.Height > 50 Then
                    ratio = 50 / bmp1.Size.Height
                    w = bmp1.Width * ratio
                    h = bmp1.Height * ratio
                    bmp2 = New Drawing.Bitmap(bmp1, w, h)
                Else
                    bmp2 = bmp1
                End If

                Dim mstream As New MemoryStream()
                bmp2.Save(mstream, System.Drawing.Imaging.ImageFormat.Png)
                ReDim moCompany.Logo_Right(CInt(mstream.Length) - 1)
                mstream.Seek(0, System.IO.SeekOrigin.Begin)
                mstream.Read(moCompany.Logo_Right, 0, mstream.Length)
                mstream.Close()
                mstream = Nothing

                picLogos_Right.Refresh()

            Catch ex As Exception
                MessageBox.Show("The image could not be loaded. Make sure that it is a valid image file. It should have a *.PNG extension.", "Unable to Load Image File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If Not IsNothing(img) Then img.Dispose()
                If Not IsNothing(bmp2) AndAlso Not bmp2 Is bmp1 Then bmp2.Dispose()
                If Not IsNothing(bmp1) Then bmp1.Dispose()
                Dim sFile As String = Application.ExecutablePath
                sFile = System.IO.Path.GetDirectoryName(sFile)
                Directory.SetCurrentDirectory(sFile)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Right-aligned within the 150-pixel width: a 100-pixel-wide logo is drawn at x 50. It is
    ''' centred vertically the same way as the left logo.
    ''' </summary>
    Private Sub picLogos_Right_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picLogos_Right.Paint
        If Not IsNothing(moCompany.Logo_Right) Then
            Dim iff As Integer = 0
            Dim bmp As System.Drawing.Bitmap = New Drawing.Bitmap(New IO.MemoryStream(moCompany.Logo_Right, 0, moCompany.Logo_Right.Length))
            If bmp.Height < 50 Then
                iff = (50 - bmp.Height) / 2
            End If
            e.Graphics.DrawImage(bmp, 150 - bmp.Width, iff)
            bmp.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Clears the right logo in moCompany. The change is saved on OK.
    ''' </summary>
    Private Sub btnLogos_RightClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogos_RightClear.Click
        moCompany.Logo_Right = Nothing
        picLogos_Right.Image = Nothing
        picLogos_Right.Refresh()
    End Sub

#End Region

#Region "Tab: Reports"

    ''' <summary>
    ''' The form is pushed onto the session's FormStack before the report's layout editor opens.
    ''' </summary>
    Private Sub rptLogUsers_ClickLayout() Handles rptLogOnSummary.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim oPS As New Reports.LogOnSummaryReport
        oPS.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' Same push as the layout handler, then the report runs.
    ''' </summary>
    Private Sub rptLogUsers_ClickRun() Handles rptLogOnSummary.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim oPS As New Reports.LogOnSummaryReport
        oPS.Execute()
    End Sub

#End Region

End Class
End Namespace
