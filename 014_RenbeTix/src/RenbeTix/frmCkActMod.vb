' Edits one checking account object handed to the constructor and writes it back through its own
' Save method. The constructor picks the check-number offset and then calls Display. Display fills
' the controls from the account and enables them only when the user has the maintenance
' permission. Edit events set the shared mChanged flag. DoSave validates the controls, copies them
' into the account and saves it. The advanced and MICR dialogs, the test print and the assign
' links all call DoSave first, so each one works on a saved account. Closing with unsaved edits
' asks whether to save.
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Public Class frmCkActMod
    ''' <summary>
    ''' Marks the title, routing-number and account-number boxes that failed validation. The
    ''' matching TextChanged handlers clear each mark as soon as that box is edited.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider
    ''' <summary>
    ''' Set by the edit handlers and cleared at the end of Display and after a successful DoSave.
    ''' The Closing handler asks about saving only while this is True.
    ''' </summary>
    Private mChanged As Boolean
    Private mCanWrite As Boolean                'Make sure the user can right checking accounts
    ''' <summary>
    ''' Advanced setup may replace this reference with the instance its dialog returns. All later
    ''' reads and saves then use that replacement.
    ''' </summary>
    Private mCkAct As Check.cCkAct              'Object reference:  So we can change it if required
    ''' <summary>
    ''' The box shows LastCheckNumber plus this value, and DoSave subtracts it again. With +1, a
    ''' stored 1000 shows as 1001, and typing 1050 stores 1049. With -1, a stored 1000 shows as 999.
    ''' </summary>
    Private mNumberOffset As Integer            'Either 1 or -1 to handle adding one to last number if on back of the check (or last number is on voids)

    ''' <summary>
    ''' Copied from the account by OK and Cancel/Close, so the caller can read the account's Id
    ''' after the dialog closes.
    ''' </summary>
    Public Id As Integer

    Friend Sub New(ByVal ca As Check.cCkAct)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.mCkAct = ca
        ' Bit 2 of the account's Options picks the offset direction. btnAdvanced_Click repeats
        ' this test whenever Options change.
        If cGen.BitCheck(mCkAct.Options, 2) Then
            Me.mNumberOffset = -1
        Else
            Me.mNumberOffset = +1
        End If
        Me.Display()
    End Sub

    ''' <summary>
    ''' Runs once from the constructor. Filling the controls fires their TextChanged and
    ''' SelectedIndexChanged handlers, which set mChanged. That is why mChanged is cleared as the
    ''' last step.
    ''' </summary>
    Public Sub Display()
        'Check for a direct deposit license
        'Also, check for certain features
        'NEW January 27, 2007
        If AppState.Program.Feature(cEnum.ProgramFeature.AbaDirectWhether) Then
            'Check the system-wide setup for direct deposit
            grpDD.Enabled = True
        Else
            ' The direct deposit group is disabled when the program lacks the feature, but its
            ' transaction-code list is still filled below.
            grpDD.Enabled = False
        End If

        Me.lnkAssignEm.Enabled = AppState.Permissions.Checked(cEnum.UserPermission.AcctInfoAssign)
        Me.lnkAssignRc.Enabled = AppState.Permissions.Checked(cEnum.UserPermission.MultRptrAssign)

        ' The recipient-assign link is shown only when the program has this feature, and enabled
        ' only with the matching permission.
        Me.lnkAssignRc.Visible = AppState.Program.Feature(cEnum.ProgramFeature.TaxWhether1099)

        'Load the form objects with data
        Me.mCanWrite = AppState.Permissions.Checked(cEnum.UserPermission.ChkActMaint)

        ' Without maintenance rights, every editing control and OK are disabled, but Cancel stays
        ' usable.
        Me.lblTitle.Enabled = Me.mCanWrite
        Me.txtTitle.Enabled = Me.mCanWrite
        Me.lblNextNumber.Enabled = Me.mCanWrite
        Me.txtNextNumber.Enabled = Me.mCanWrite
        Me.grpAccountInfo.Enabled = Me.mCanWrite
        Me.lblStyle.Enabled = Me.mCanWrite
        Me.cboStyle.Enabled = Me.mCanWrite
        Me.lblPrinter.Enabled = Me.mCanWrite
        Me.cboPrinter.Enabled = Me.mCanWrite
        Me.lblFont.Enabled = Me.mCanWrite
        Me.txtFont.Enabled = Me.mCanWrite
        Me.btnFont.Enabled = Me.mCanWrite
        Me.lblUpDown.Enabled = Me.mCanWrite
        Me.nupUpDown.Enabled = Me.mCanWrite
        Me.lblLeftRight.Enabled = Me.mCanWrite
        Me.nupLeftRight.Enabled = Me.mCanWrite
        Me.btnOK.Enabled = Me.mCanWrite

        ' An Id of 0 means the account has not been saved yet.
        If Me.mCkAct.Id = 0 Then
            Me.Text = " Add a New Checking Account"
        Else
            Me.Text = " Modify a Checking Account"
        End If

        Dim li As Integer
        Dim lo As cListItem
        Dim tl As ArrayList

        tl = New ArrayList
        tl = cGen.StyleNames(AppState.Program.Connection, True)
        ' A placeholder with Id 0 and Flag False goes first. An account whose style Id is 0
        ' selects it, and DoSave accepts it as a selection.
        lo = New cListItem("<None Selected>", False, 0)
        Me.cboStyle.DisplayMember = "Display"
        Me.cboStyle.Items.Add(lo)
        For Each lo In tl
            ' Styles whose Flag is True are the MICR styles. They are listed only when the program
            ' has the check-print feature, otherwise only styles with Flag False appear.
            If lo.Flag = False Or AppState.Program.Feature(cEnum.ProgramFeature.CkStyleCheckPrint) Then
                Me.cboStyle.Items.Add(lo)
            End If
        Next

        ' Lists every installed printer by name. The saved printer is matched against these names
        ' further down.
        For li = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
            Me.cboPrinter.Items.Add(System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(li).ToString)
        Next

        Me.txtTitle.Text = Me.mCkAct.Title
        ' Shows the next number as LastCheckNumber plus the offset. The number is converted to the
        ' box's text here.
        Me.txtNextNumber.Text = Me.mCkAct.LastCheckNumber + mNumberOffset
        Me.txtRoutingNumber.Text = Me.mCkAct.BankACH
        Me.txtAccountNumber.Text = Me.mCkAct.Account
        ' Selecting a style fires cboStyle_SelectedIndexChanged. The selected Id equals the
        ' account's IdCkStyle, so the account's Options are not reset during loading. If no item
        ' matches, nothing is selected and DoSave later asks for a style.
        For li = 0 To Me.cboStyle.Items.Count - 1
            If CType(Me.cboStyle.Items(li), cListItem).Id = Me.mCkAct.IdCkStyle Then
                Me.cboStyle.SelectedIndex = li
                Exit For
            End If
        Next

        ' A blank printer name is replaced on the account with the printer named by a new
        ' PrinterSettings, so the match below can succeed.
        If Me.mCkAct.PrintSetup.PrinterName = "" Then
            Me.mCkAct.PrintSetup.PrinterName = New System.Drawing.Printing.PrinterSettings().PrinterName
        End If

        'Set the printer 
        For li = 0 To Me.cboPrinter.Items.Count - 1
            ' A matching entry fires cboPrinter_SelectedIndexChanged, which fills the paper-source
            ' list. If no installed printer matches, the paper-source list stays empty.
            If CType(Me.cboPrinter.Items(li), String) = Me.mCkAct.PrintSetup.PrinterName Then
                Me.cboPrinter.SelectedIndex = li
                Exit For
            End If
        Next

        Me.txtFont.Font = Me.mCkAct.PrintSetup.Font
        Me.txtFont.Text = cGen.FontDescription(Me.mCkAct.PrintSetup.Font, False)
        Me.nupUpDown.Value = Me.mCkAct.PrintSetup.UpDown
        Me.nupLeftRight.Value = Me.mCkAct.PrintSetup.LeftRight

        Me.cboDDTransactionCode.Items.Clear()
        Me.cboDDTransactionCode.DisplayMember = "Display"
        ' Six transaction codes are offered. Each list item keeps the numeric code as its Id, and
        ' cGen supplies the display text.
        Me.cboDDTransactionCode.Items.Add(New cListItem(cGen.DDTrasactionCodeAsString(27), 27))
        Me.cboDDTransactionCode.Items.Add(New cListItem(cGen.DDTrasactionCodeAsString(37), 37))
        Me.cboDDTransactionCode.Items.Add(New cListItem(cGen.DDTrasactionCodeAsString(47), 47))
        Me.cboDDTransactionCode.Items.Add(New cListItem(cGen.DDTrasactionCodeAsString(28), 28))
        Me.cboDDTransactionCode.Items.Add(New cListItem(cGen.DDTrasactionCodeAsString(38), 38))
        Me.cboDDTransactionCode.Items.Add(New cListItem(cGen.DDTrasactionCodeAsString(48), 48))

        For li = 0 To Me.cboDDTransactionCode.Items.Count - 1
            ' The account's stored code is compared through its enum value. If no code matches,
            ' nothing is selected and DoSave leaves TransactionCode unchanged.
            If CType(Me.cboDDTransactionCode.Items(li), cListItem).Id = CType(Me.mCkAct.TransactionCode, cEnum.DDTransactionCode) Then
                Me.cboDDTransactionCode.SelectedIndex = li
                Exit For
            End If
        Next

        Me.mChanged = False
    End Sub

    ''' <summary>
    ''' A close with no unsaved edits goes ahead with no prompt. Yes keeps the form open when DoSave
    ''' rejects the data, so the user sees the validation message.
    ''' </summary>
    Private Sub frmCkActMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim liAns As DialogResult

        If Me.mChanged Then
            liAns = MessageBox.Show("Do you want to save the changes?", "Checking Account Setup", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            Select Case liAns
                Case DialogResult.Yes
                    'Try to save the changes
                    If Me.DoSave Then
                        e.Cancel = False
                    Else
                        'Problem with data
                        e.Cancel = True
                    End If
                Case DialogResult.No
                    'Get out
                    e.Cancel = False
                Case DialogResult.Cancel
                    'Don't get out
                    e.Cancel = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The font is kept only when the dialog returns one that differs from the current font. In
    ''' that case the account's print font, the sample box and the change flag are all updated.
    ''' </summary>
    Private Sub btnFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFont.Click
        Dim fd As New FontDialog

        fd.ShowEffects = False
        fd.Font = Me.mCkAct.PrintSetup.Font
        fd.ShowDialog()
        If fd.Font.Equals(Me.mCkAct.PrintSetup.Font) = False Then
            Me.mCkAct.PrintSetup.Font = fd.Font
            Me.txtFont.Font = Me.mCkAct.PrintSetup.Font
            Me.txtFont.Text = cGen.FontDescription(Me.mCkAct.PrintSetup.Font, False)
            mChanged = True
        End If
        ' FontDialog is a component, so it is disposed here once its Font has been read.
        fd.Dispose()
    End Sub

    ''' <summary>
    ''' The account is saved before the advanced dialog opens, and nothing opens when validation
    ''' fails. Options are held as a string so the returned account's Options can be compared to the
    ''' old ones.
    ''' </summary>
    Private Sub btnAdvanced_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        Dim tl As String
        Dim tcFrm As frmCkActModAdv

        If Me.DoSave Then
            tcFrm = New frmCkActModAdv(Me.mCkAct, Me.mCanWrite)
            tl = Me.mCkAct.Options
            If tcFrm.ShowDialog = DialogResult.OK Then
                ' After OK, the form works on the account the advanced dialog returns.
                Me.mCkAct = tcFrm._account
                If Not Me.mCkAct.Options = tl Then
                    Me.mChanged = True

                    ' The offset is recalculated, but the next-number box keeps its text. The next
                    ' DoSave therefore converts that text with the new offset.
                    If cGen.BitCheck(Me.mCkAct.Options, 2) Then
                        Me.mNumberOffset = -1
                    Else
                        Me.mNumberOffset = +1
                    End If
                End If
            End If
            tcFrm.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' The dialog result is set only after a successful save. On a failed save the form stays open
    ''' with the validation message showing.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Me.DoSave Then
            Me.Id = Me.mCkAct.Id
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Id = Me.mCkAct.Id
        ' DoSave renames Cancel to Close after the first successful save. From then on this button
        ' saves again and returns OK, so the caller knows the account was stored.
        If Me.btnCancel.Text = "Close" Then
            If Me.DoSave Then
                Me.DialogResult = DialogResult.OK
            End If
        Else
            Me.DialogResult = DialogResult.Cancel
        End If
        ' Close raises the Closing handler. With no edits since the last save, mChanged is False
        ' and no prompt appears.
        Me.Close()
    End Sub

    Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating
        If AppState.User.Setting_AutoCapitals Then
            Me.txtTitle.Text = cGen.ProperNoun(Me.txtTitle.Text)
        End If
    End Sub

    ''' <summary>
    ''' Checks each field in turn. At the first failure it shows a message, focuses the field and
    ''' returns False without changing the account. Only when every check passes are the values
    ''' copied into the account and saved. Callers rely on that order: False means nothing was
    ''' written.
    ''' </summary>
    Private Function DoSave() As Boolean
        Dim lsText As String
        Dim leVdt As cEnum.ValidateDataType
        Dim lmBlank As Boolean

        lsText = Me.txtTitle.Text
        If lsText = "" Then
            erp.SetError(Me.txtTitle, "No Account Name")
            MessageBox.Show("The account name cannot be blank.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtTitle.Focus()
            Return False
        End If

        'Make sure we have a check style selected
        If IsNothing(Me.cboStyle.SelectedItem) Then
            MessageBox.Show("You must select a check style", "No Check Style", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.cboStyle.Focus()
            Return False
        End If

        'For MICR check styles, we must have a routing number
        If CType(Me.cboStyle.SelectedItem, cListItem).Flag Then
            If Me.txtRoutingNumber.Text = "" Then
                erp.SetError(Me.txtRoutingNumber, "No Routing Number")
                MessageBox.Show("For MICR check styles you must enter a valid routing number.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.txtRoutingNumber.Focus()
                Return False
            End If
        End If

        'For MICR check styles (later with direct deposit possibility) 
        'we must have an account number
        If CType(Me.cboStyle.SelectedItem, cListItem).Flag Then
            'This is a MICR style check
            If Me.txtAccountNumber.Text = "" Then
                ' This block stops the save only when both the account number and the routing
                ' number are blank.
                If Me.txtRoutingNumber.Text = "" Then
                    erp.SetError(Me.txtAccountNumber, "No Account Number")
                    MessageBox.Show("For MICR check styles you must enter an account number.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.txtAccountNumber.Focus()
                    Return False
                End If
            End If
        End If

        'Make sure the account number is valid
        '-Check accounts don't require the master account number field to be required
        '-For MICR check styles and dDeposit, an account number is required
        '-Dashes and spaces are allowed in the account number
        '-Digits 0 to 9 only (no alpha characters allowed [other than the On-Us character])
        '-UPPER case 'A' (because when keyboarded the 'A' can only be upper case)
        '        is the replacement character for the account symbol on the bottom of the check
        'NOTE: This valid number is for display.  If writing to a text file, the A character
        '   should be replaced by the text file "On-Us" character chosen by the caller
        lsText = Me.txtAccountNumber.Text.ToUpper()
        ' For MICR styles the third argument is False and the account number may not be blank. For
        ' other styles it is True and a blank account number passes.
        If CType(Me.cboStyle.SelectedItem, cListItem).Flag Then
            leVdt = cEnum.ValidateDataType.MasterAccount_Pr_MICR
            lmBlank = False
        Else
            leVdt = cEnum.ValidateDataType.MasterAccount_Pr_NonMICR
            lmBlank = True
        End If

        If cGen.IsValid(lsText, leVdt, lmBlank) = False Then
            erp.SetError(Me.txtAccountNumber, "Invalid Account Number")
            lsText = "The account number can contain spaces and dashes as well as the digits from zero to nine."
            If CType(Me.cboStyle.SelectedItem, cListItem).Flag Then
                lsText &= "  For MICR check styles the account number cannot be blank and it must also contain an 'On-Us' symbol.  This symbol looks like two small vertical lines and a little box printed slightly higher than the vertical lines.  When entering the account number use an upper case 'A' to represent the 'On-Us' symbol."
            End If
            MessageBox.Show(lsText, "Invalid or Missing Account Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtAccountNumber.Focus()
            Return False
        End If

        'Make sure we have a printer selected
        If String.IsNullOrEmpty(Me.cboPrinter.Text) Then
            lsText = "You haven't selected a printer: " & vbCrLf
            lsText &= "A valid printer must be associated with each checking account." & vbCrLf & vbCrLf
            MessageBox.Show(lsText, "No Printer Selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        'We passed the gauntlet
        Me.mCkAct.Title = Me.txtTitle.Text
        ' Any numeric text is converted back by removing the offset. For example, with offset +1,
        ' typing 501 stores 500. Non-numeric text stores 0.
        If IsNumeric(Me.txtNextNumber.Text) Then
            Me.mCkAct.LastCheckNumber = CInt(Me.txtNextNumber.Text) - Me.mNumberOffset
        Else
            Me.mCkAct.LastCheckNumber = 0
        End If
        Me.mCkAct.BankACH = Me.txtRoutingNumber.Text
        ' The account number is stored upper-cased, which matches the upper-cased text that was
        ' validated.
        Me.mCkAct.Account = Me.txtAccountNumber.Text.ToUpper
        Me.mCkAct.IdCkStyle = CType(Me.cboStyle.SelectedItem, cListItem).Id
        Me.mCkAct.PrintSetup.PrinterName = Me.cboPrinter.Text

        'New October 5, 2007
        If Not IsNothing(Me.cboPaperSource.SelectedItem) Then
            Me.mCkAct.PaperSourceKind = CType(Me.cboPaperSource.SelectedItem, cListItem).Id
            Me.mCkAct.PaperSourceName = CType(Me.cboPaperSource.SelectedItem, cListItem).Display
        End If

        ' NumericUpDown values are Decimal and are assigned to the print setup here.
        Me.mCkAct.PrintSetup.UpDown = Me.nupUpDown.Value
        Me.mCkAct.PrintSetup.LeftRight = Me.nupLeftRight.Value
        If Not IsNothing(Me.cboDDTransactionCode.SelectedItem) Then
            Me.mCkAct.TransactionCode = CType(CType(Me.cboDDTransactionCode.SelectedItem, cListItem).Id, cEnum.DDTransactionCode)
        End If
        Me.mCkAct.Save()
        Me.mChanged = False
        ' Marks the form as having saved at least once. btnCancel_Click reads this caption to
        ' decide between saving and cancelling.
        Me.btnCancel.Text = "Close"

        Return True
    End Function
    ''' <summary>
    ''' One handler covers the text boxes, the two spinners and the paper-source combo, so any edit
    ''' there marks the form dirty. txtTitle and the routing and account boxes also clear their
    ''' error marks in their own handlers.
    ''' </summary>
    Private Sub Item_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged, nupUpDown.TextChanged, nupLeftRight.TextChanged, txtRoutingNumber.TextChanged, txtAccountNumber.TextChanged, txtNextNumber.TextChanged, cboPaperSource.SelectedIndexChanged
        Me.mChanged = True
    End Sub

    ''' <summary>
    ''' Changing the printer reloads its paper sources, so the paper-source list always belongs to
    ''' the printer now selected.
    ''' </summary>
    Private Sub cboPrinter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrinter.SelectedIndexChanged
        Me.mChanged = True

        'NEW (02/09/2007)
        'When the printer changes, try to find the corresponding 
        '   paper source name
        Me.DisplayPaperBins()
    End Sub

    Private Sub txtTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged
        erp.SetError(Me.txtTitle, "")
    End Sub

    Private Sub txtRoutingNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRoutingNumber.TextChanged
        erp.SetError(Me.txtRoutingNumber, "")
    End Sub

    Private Sub txtAccountNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccountNumber.TextChanged
        erp.SetError(Me.txtAccountNumber, "")
    End Sub

    ''' <summary>
    ''' Runs both on user choice and when Display selects the saved style. Only a real change of
    ''' style Id resets Options: MICR styles set bits 1 and 3, other styles clear them.
    ''' </summary>
    Private Sub cboStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStyle.SelectedIndexChanged
        Dim lmMICR As Boolean
        Dim liId As Integer

        lmMICR = CType(Me.cboStyle.SelectedItem, cListItem).Flag
        liId = CType(Me.cboStyle.SelectedItem, cListItem).Id
        If lmMICR Then
            'Allow setup of MICR parameters
            Me.btnMICR.Enabled = True
            Me.lnkMICR_NotEnabled.Visible = False
        Else
            'Prevent setup of MICR parameters
            Me.btnMICR.Enabled = False
            Me.lnkMICR_NotEnabled.Visible = True
        End If
        If liId <> Me.mCkAct.IdCkStyle Then
            'The check style has changed -- unset the options
            Me.mCkAct.IdCkStyle = liId

            If lmMICR Then
                'Set the default MICR formats required by this system
                'ONLY US Style Check be default
                Me.mCkAct.Options = cGen.BitSet(Me.mCkAct.Options, 1)
                Me.mCkAct.Options = cGen.BitSet(Me.mCkAct.Options, 3)
            Else
                Me.mCkAct.Options = cGen.BitReset(Me.mCkAct.Options, 1)
                Me.mCkAct.Options = cGen.BitReset(Me.mCkAct.Options, 3)
            End If
        End If

        'Display whether tests can be printed
        '   If not display a message and the link label describing 'why'
        If liId = 0 Then
            Me.btnTest.Enabled = False
            Me.lnkTest_NotEnabled.Visible = True
        Else
            Me.btnTest.Enabled = True
            Me.lnkTest_NotEnabled.Visible = False
        End If

        ' Every style selection, including the one made during Display, sets the flag. Display
        ' clears it again at the end.
        Me.mChanged = True
    End Sub

    ''' <summary>
    ''' A blank routing number passes this check. Blank routing numbers are refused by DoSave, and
    ''' only for MICR styles. Setting Cancel keeps focus in the box until the number is valid.
    ''' </summary>
    Private Sub txtRoutingNumber_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRoutingNumber.Validating
        If Not cGen.IsValid(Me.txtRoutingNumber.Text, cEnum.ValidateDataType.RoutingTransit, True) Then
            e.Cancel = True
            erp.SetError(Me.txtRoutingNumber, "Invalid Routing Number")
            MessageBox.Show("The bank routing number is not valid", "Invalid Routing Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' When the user setting is on, Enter in any of these controls moves focus as Tab would.
    ''' Marking the key handled stops Enter from reaching the control.
    ''' </summary>
    Private Sub txtNextNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress, txtRoutingNumber.KeyPress, txtAccountNumber.KeyPress, txtNextNumber.KeyPress, nupUpDown.KeyPress, nupLeftRight.KeyPress, cboPrinter.KeyPress, cboStyle.KeyPress
        'Tab on enter
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The MICR dialog edits the saved account object directly. The form is then marked changed
    ''' without checking whether anything was edited, so closing will prompt.
    ''' </summary>
    Private Sub btnMICR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMICR.Click
        If Me.DoSave Then
            With New frmCkActModMICR(Me.mCkAct)
                .ShowDialog()
                .Dispose()
            End With
            Me.mChanged = True
        End If

    End Sub

    Private Sub lnkMICR_NotEnabled_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMICR_NotEnabled.LinkClicked
        Dim ls As String
        ls = "The MICR setup is only appropriate if you have selected a MICR capable check style."
        MessageBox.Show(ls, "MICR Setup Is Not Available", MessageBoxButtons.OK, MessageBoxIcon.Information)
        cboStyle.Focus()
    End Sub

    Private Sub btnTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTest.Click
        Dim llChg As Boolean
        Dim lfHH As CheckXmlBuilder
        Dim lo As List(Of CheckXmlBuilder.CkType)

        'Save the changes (if any)
        'Then, print the check
        If Me.DoSave Then
            lo = New List(Of CheckXmlBuilder.CkType)

            Dim lr As CheckXmlBuilder.CkType
            lr = New CheckXmlBuilder.CkType
            lr.Family = cEnum.CkFamily.Test
            lr.IdRecord = 0

            lo.Add(lr)
            Dim liChkNum As Integer
            If IsNumeric(Me.txtNextNumber.Text) Then
                liChkNum = Me.txtNextNumber.Text
            Else
                liChkNum = 0
            End If

            lfHH = New CheckXmlBuilder(Me.mCkAct, liChkNum)
            lfHH.PrintChecks(lo)
            llChg = Me.mChanged
            ' With Options bit 9 set, the box is refreshed from the account's LastCheckNumber plus
            ' the offset, and the account is saved. Writing the box fires TextChanged, so the
            ' earlier flag value is put back afterwards.
            If cGen.BitCheck(Me.mCkAct.Options, 9) Then
                Me.txtNextNumber.Text = Me.mCkAct.LastCheckNumber + Me.mNumberOffset
                Me.mCkAct.Save()
            End If
            Me.mChanged = llChg
        End If
    End Sub
    Private Sub lnkTest_NotEnabled_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTest_NotEnabled.LinkClicked
        Dim ls As String
        ls = "You must select a check style before you can print a test check."
        MessageBox.Show(ls, "Print Test Check Is Not Available", MessageBoxButtons.OK, MessageBoxIcon.Information)
        cboStyle.Focus()
    End Sub

    ''' <summary>
    ''' Lists the paper sources of the selected printer, each keeping its Kind as Id and its
    ''' SourceName as display text. It then selects the one whose kind and name both match the saved
    ''' values, or the first source when none match.
    ''' </summary>
    Private Sub DisplayPaperBins()
        'Start by displaying the paper bins associated with this printer
        '
        'NEW (02/09/2007)
        'Display a list of the paper bins/sources for this printer
        'This is just for the sake of having the information
        Dim lo As New System.Drawing.Printing.PrinterSettings
        ' A new PrinterSettings is pointed at the selected printer's name, so PaperSources below
        ' comes from that printer.
        lo.PrinterName = CType(cboPrinter.SelectedItem, String)

        Me.cboPaperSource.Items.Clear()
        Me.cboPaperSource.DisplayMember = "Display"
        For Each ps As System.Drawing.Printing.PaperSource In lo.PaperSources
            Me.cboPaperSource.Items.Add(New cListItem(ps.SourceName, ps.Kind))
        Next

        Dim v As Integer
        For v = 0 To Me.cboPaperSource.Items.Count - 1
            If CType(Me.cboPaperSource.Items(v), cListItem).Id = Me.mCkAct.PaperSourceKind Then
                If CType(Me.cboPaperSource.Items(v), cListItem).Display = Me.mCkAct.PaperSourceName Then
                    Me.cboPaperSource.SelectedIndex = v
                    Exit For
                End If
            End If
        Next
        ' Selecting an entry here fires the paper-source change handler, so the form is marked
        ' changed.
        If Me.cboPaperSource.Items.Count > 0 Then
            If Me.cboPaperSource.SelectedIndex = -1 Then
                'Haven't found the one we are currently assigned to
                '   So, select the first one
                Me.cboPaperSource.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.DisplayHelp()
    End Sub

    ''' <summary>
    ''' Marking the F1 request handled stops default help handling and shows this form's help topic
    ''' instead.
    ''' </summary>
    Private Sub frmCkActMod_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        hlpevent.Handled = True
        Me.DisplayHelp()
    End Sub

    Private Sub DisplayHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "CkActMod")
    End Sub

    ''' <summary>
    ''' The account is saved first, so it has its current Id. Two counts of aEm rows, one for rows
    ''' not on this account and one for rows on it, build the confirmation text.
    ''' </summary>
    Private Sub lnkAssignEm_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAssignEm.LinkClicked
        Dim ls As String
        Dim liTotalEm As Integer
        Dim liOnAcct As Integer
        Dim lsTerm As String

        If DoSave() Then
            ls = "Account: " & Me.mCkAct.Title & vbCrLf & vbCrLf

            'Get the total number employees not tied to this account.
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT COUNT(Id) FROM aEm WHERE IdCkAct <> " & CStr(Me.mCkAct.Id)
            liTotalEm = AppState.Session2.CompanyFormats.Cmd.ExecuteScalar

            If liTotalEm = 0 Then
                ls &= "There are no employees that aren't already setup to use this account."
                MessageBox.Show(ls, "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                'Check how many employees are setup to use this account already
                AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT COUNT(Id) FROM aEm WHERE IdCkAct = " & CStr(Me.mCkAct.Id)
                liOnAcct = AppState.Session2.CompanyFormats.Cmd.ExecuteScalar

                ' The word " more " is used only when some employees already use the account. For
                ' example, with 3 already on the account and 5 others, the message reads "the
                ' setup for 5 more employees".
                If liOnAcct = 0 Then
                    ls &= "No employees are currently setup to use this account. "
                    lsTerm = " "
                ElseIf liOnAcct = 1 Then
                    ls &= "One employee is already setup to use this account. "
                    lsTerm = " more "
                Else
                    ls &= CStr(CSng(liOnAcct)) & " employees are already setup to use this account. "
                    lsTerm = " more "
                End If
                ls &= vbCrLf & vbCrLf
                ls &= "If you click 'Yes', the setup for "
                If liTotalEm = 1 Then
                    ls &= "one" & lsTerm & "employee "
                Else
                    ls &= CStr(CSng(liTotalEm)) & lsTerm & "employees "
                End If
                ls &= "will be changed to use this account." & vbCrLf & vbCrLf
                ls &= "Is that what you want to do?"

                If MessageBox.Show(ls, "Change Account", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    ' This statement has no WHERE clause, so every aEm row gets this account's Id.
                    ' Rows already on it keep the same value.
                    AppState.Session2.CompanyFormats.Cmd.CommandText = "UPDATE aEm SET IdCkAct = " & CStr(Me.mCkAct.Id)
                    AppState.Session2.CompanyFormats.Cmd.ExecuteNonQuery()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does the same as the employee link, but for the aRc table and recipients. The link is
    ''' visible only with the 1099 feature.
    ''' </summary>
    Private Sub lnkAssignRc_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAssignRc.LinkClicked
        Dim ls As String
        Dim liTotalRc As Integer
        Dim liOnAcct As Integer
        Dim lsTerm As String

        If DoSave() Then
            ls = "Account: " & Me.mCkAct.Title & vbCrLf & vbCrLf

            'Get the total number recipients not tied to this account.
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT COUNT(Id) FROM aRc WHERE IdCkAct <> " & CStr(Me.mCkAct.Id)
            liTotalRc = AppState.Session2.CompanyFormats.Cmd.ExecuteScalar

            If liTotalRc = 0 Then
                ls &= "There are no recipients that aren't already setup to use this account."
                MessageBox.Show(ls, "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                'Check how many recipients are setup to use this account already
                AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT COUNT(Id) FROM aRc WHERE IdCkAct = " & CStr(Me.mCkAct.Id)
                liOnAcct = AppState.Session2.CompanyFormats.Cmd.ExecuteScalar

                If liOnAcct = 0 Then
                    ls &= "No recipients are currently setup to use this account. "
                    lsTerm = " "
                ElseIf liOnAcct = 1 Then
                    ls &= "One recipient is already setup to use this account. "
                    lsTerm = " more "
                Else
                    ls &= CStr(CSng(liOnAcct)) & " recipients are already setup to use this account. "
                    lsTerm = " more "
                End If
                ls &= vbCrLf & vbCrLf
                ls &= "If you click 'Yes', the setup for "
                If liTotalRc = 1 Then
                    ls &= "one" & lsTerm & "recipient "
                Else
                    ls &= CStr(CSng(liTotalRc)) & lsTerm & "recipients "
                End If
                ls &= "will be changed to use this account." & vbCrLf & vbCrLf
                ls &= "Is that what you want to do?"

                If MessageBox.Show(ls, "Change Account", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    ' Like the employee update, this sets IdCkAct on every aRc row.
                    AppState.Session2.CompanyFormats.Cmd.CommandText = "UPDATE aRc SET IdCkAct = " & CStr(Me.mCkAct.Id)
                    AppState.Session2.CompanyFormats.Cmd.ExecuteNonQuery()
                End If
            End If
        End If
    End Sub
End Class
End Namespace
