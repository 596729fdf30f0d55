' Shows and edits the current user's preferences as an MDI child of the main form, working against
' the shared user object in Reports.AppState. On load, the check boxes, the printer list and the
' printer selection are filled from that user and from program-level settings. Picking a printer
' fires the combo's change handler, which rebuilds the paper-source list. OK (or the
' printer-options link) runs SaveSetting, which validates both combos, copies the controls back
' onto the user and saves it through the program connection. A shared default instance is kept for
' code that opens the form through DefInstance.
Imports RenbeTix.Support
Namespace RenbeTix
Public Class frmUserSettings
    ''' <summary>
    ''' Flags the printer or paper-source combo when validation fails; each flag is cleared when
    ''' that combo's selection changes.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider

    Public Sub New()
        MyBase.New()

        ' AUTO-INSTANCE
        If m_vb6FormDefInstance Is Nothing Then
            ' While the DefInstance getter is constructing the form, this flag makes the new
            ' instance register itself as the default.
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Each instance, default or not, becomes a child of the main form held in application
        ' state.
        Me.MdiParent = Reports.AppState.MainForm

    End Sub

    Private Shared m_vb6FormDefInstance As frmUserSettings

    Private Shared m_InitializingDefInstance As Boolean

    Public Shared Property DefInstance() As frmUserSettings
        Get
            ' A missing or disposed default instance is replaced with a new one, so callers never
            ' get a form that is already disposed.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmUserSettings()
                m_InitializingDefInstance = False
            End If
            Return m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmUserSettings)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub frmUserSettings_Load(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim x As Integer
        Dim strDefaultPrinter As String
        Dim bUseUserPrinter As Boolean

        ' The program-wide printer option defaults to "User" when unset; any other value disables
        ' the printer and paper-source controls, but they are still filled and still validated on
        ' save.
        If Reports.AppState.Program.GetSetting("Program", "Printer Option", "User") = "User" Then
            bUseUserPrinter = True
        Else
            bUseUserPrinter = False
        End If

        lblPrinter.Enabled = bUseUserPrinter
        cboPrinter.Enabled = bUseUserPrinter
        lblPaperSource.Enabled = bUseUserPrinter
        cboPaperSource.Enabled = bUseUserPrinter
        ' Printers are added in the order InstalledPrinters returns them; adding items selects
        ' nothing, so paper sources are loaded only when a selection is made below.
        For x = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
            cboPrinter.Items.Add(System.Drawing.Printing.PrinterSettings.InstalledPrinters(x).ToString)
        Next


        lblNameData.Text = Reports.AppState.User.DisplayName
        Dim PasswordSetting As cEnum.PasswordOption
        ' The read value, defaulting to "0", is converted to the enum; the name panel appears only
        ' for SingleGlobal.
        PasswordSetting = CType(Reports.AppState.Program.GetSetting("Program", "Authorization", "0"), cEnum.PasswordOption)
        If PasswordSetting = cEnum.PasswordOption.SingleGlobal Then
            pnlName.Visible = True
        Else
            pnlName.Visible = False
        End If

        chkUseENTER.Checked = Reports.AppState.User.Setting_TabOnEnter
        chkUseSound.Checked = Reports.AppState.User.Setting_UseSound
        chkAutoCapitals.Checked = Reports.AppState.User.Setting_AutoCapitals
        chkShowPrinterDialog.Checked = Reports.AppState.User.Setting_ShowPrinterDialog
        chkAutoTelephone.Checked = Reports.AppState.User.Setting_AutoTelephone
        chkUseAntiAlias.Checked = Reports.AppState.User.Setting_UseAntiAlias
        chkDirectExport.Checked = Reports.AppState.User.Setting_DirectExport
        chkSetDefaultPrinter.Checked = Reports.AppState.User.Setting_SetDefaultPrinter
        ' A blank saved printer name falls back to the system default printer, read from a fresh
        ' PrinterSettings.
        strDefaultPrinter = Reports.AppState.User.PrinterName.Trim
        If strDefaultPrinter = "" Then
            Dim pgSettings As New System.Drawing.Printing.PrinterSettings
            strDefaultPrinter = pgSettings.PrinterName
        End If
        ' Setting SelectedIndex raises cboPrinter_SelectedIndexChanged, which loads the paper
        ' sources; with no matching name, nothing is selected and the paper list stays empty.
        For x = 0 To cboPrinter.Items.Count - 1
            If CType(cboPrinter.Items(x), String) = strDefaultPrinter Then
                cboPrinter.SelectedIndex = x
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the paper-source list for the printer currently selected, pairing each source's
    ''' name with its numeric Kind.
    ''' </summary>
    Private Sub LoadPaperSources()
        Dim lstItem As cListItem
        Dim intIndex As Integer
        Dim pgSettings As New System.Drawing.Printing.PrinterSettings


        pgSettings.PrinterName = CType(cboPrinter.SelectedItem, String)
        cboPaperSource.Items.Clear()
        cboPaperSource.DisplayMember = "Display"


        Dim kind As System.Drawing.Printing.PaperSource
        For Each kind In pgSettings.PaperSources
            lstItem = New cListItem(kind.SourceName, CInt(kind.Kind))
            cboPaperSource.Items.Add(lstItem)
        Next

        'Setting the last selected item.
        For intIndex = 0 To cboPaperSource.Items.Count - 1

            ' Both the kind number and the name must match, so two sources with the same Kind but
            ' different names are told apart.
            If (CType(cboPaperSource.Items(intIndex), cListItem)).Id = Reports.AppState.User.PaperSource AndAlso (CType(cboPaperSource.Items(intIndex), cListItem)).Display = Reports.AppState.User.PaperSourceName Then
                cboPaperSource.SelectedIndex = intIndex
                Exit For
            End If
        Next

        ' Falls back to the first source; a printer that reports no sources leaves the index at
        ' -1, and SaveSetting then rejects it.
        If cboPaperSource.Items.Count > 0 AndAlso cboPaperSource.SelectedIndex = -1 Then
            cboPaperSource.SelectedIndex = 0
        End If
    End Sub

    Private Sub btnPassword_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnPassword.Click

        ' The form is on FormStack only while the modal password dialog is open; Using disposes
        ' the dialog afterwards.
        Reports.AppState.FormStack.Push(Me)
        Using nf As New frmMainPasswordNew(cEnum.PasswordType.User)
            nf.ShowDialog()
        End Using
        Reports.AppState.FormStack.Pop()
    End Sub

    Private Sub btnOK_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If SaveSetting() Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Checks the printer, then the paper source, and stops at the first failure, returning False
    ''' before any value is written. On success, it copies every control onto the user, saves
    ''' through the program connection and returns True so callers can close the form.
    ''' </summary>
    Private Function SaveSetting() As Boolean
        'Validate
        If Me.cboPrinter.SelectedIndex = -1 Then
            erp.SetError(Me.cboPrinter, "No Printer Selected")
            System.Windows.Forms.MessageBox.Show("Please select a printer.", "Select Printer", _
                                            System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Return False
        End If

        If cboPaperSource.SelectedIndex = -1 Then
            erp.SetError(Me.cboPaperSource, "No Paper Source Selected")
            System.Windows.Forms.MessageBox.Show("Please select a paper source", "Select Paper Source", _
                                        System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Return False
        End If

        Reports.AppState.User.Setting_TabOnEnter = chkUseENTER.Checked
        Reports.AppState.User.Setting_UseSound = chkUseSound.Checked
        Reports.AppState.User.Setting_AutoCapitals = chkAutoCapitals.Checked
        Reports.AppState.User.Setting_ShowPrinterDialog = chkShowPrinterDialog.Checked
        Reports.AppState.User.Setting_AutoTelephone = chkAutoTelephone.Checked
        Reports.AppState.User.Setting_UseAntiAlias = chkUseAntiAlias.Checked
        Reports.AppState.User.Setting_DirectExport = chkDirectExport.Checked
        Reports.AppState.User.Setting_SetDefaultPrinter = chkSetDefaultPrinter.Checked
        ' The name is trimmed, matching the trim applied when it is read back on load.
        Reports.AppState.User.PrinterName = Me.cboPrinter.Text.Trim
        ' Id and Display are saved together because LoadPaperSources needs both to reselect this
        ' entry.
        Reports.AppState.User.PaperSource = CType(Me.cboPaperSource.SelectedItem, cListItem).Id
        Reports.AppState.User.PaperSourceName = CType(Me.cboPaperSource.SelectedItem, cListItem).Display

        Reports.AppState.User.Save(Reports.AppState.Program.Connection)

        Return True
    End Function


    Private Sub btnCancel_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.DisplayHelp()
    End Sub

    Private Sub DisplayHelp()
        RenbeTix.Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "SysUserSettings")
    End Sub

    Private Sub frmUserSettings_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps it from being passed on to the parent, so only this
        ' form's help topic is shown.
        hlpevent.Handled = True
        DisplayHelp()
    End Sub

    Private Sub lnkPrinter_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPrinter.LinkClicked
        ' The printer options form opens only after a successful save; on validation failure this
        ' form stays open and nothing is stored.
        If SaveSetting() Then
            Me.Close()
            frmMainPrinterOption.DefInstance.Show()
        End If
    End Sub

    Private Sub cboPrinter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrinter.SelectedIndexChanged
        erp.SetError(Me.cboPrinter, "")
        ' Changing printers rebuilds the list, so the previous paper choice is kept only if the
        ' user's saved source also exists on the new printer.
        LoadPaperSources()
    End Sub

    Private Sub cboPaperSource_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPaperSource.SelectedIndexChanged
        erp.SetError(Me.cboPaperSource, "")
    End Sub
End Class
End Namespace
