Namespace RenbeTix
Public Class frmMainPrinterOption

    Public Sub New()
        MyBase.New()

        ' Only the first instance becomes the default one, and only when built by DefInstance or
        ' when this form holds the program's entry point.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' EntryPoint is Nothing when the assembly has no managed entry point, so this
                ' lookup can throw; that case leaves no default instance.
                Try
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        '******************
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'set the form's MDI parent
        Me.MdiParent = Reports.AppState.MainForm

        '******************
    End Sub

    'the code in this region was added manually -- do not modify the
    'contents of this region with the Windows Form Designer code editor.
#Region " Default Instance Stuff "

    'default instance
    Private Shared m_vb6FormDefInstance As frmMainPrinterOption
    Private Shared m_InitializingDefInstance As Boolean

    'used by the sub main procedure to set the default instance of this form
    Public Shared Property DefInstance() As frmMainPrinterOption

        Get
            ' A closed form is disposed, so a fresh one is built instead of returning a dead form.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag makes the constructor store the new form as the default instance.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMainPrinterOption()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get

        Set(ByVal Value As frmMainPrinterOption)

            m_vb6FormDefInstance = Value

        End Set

    End Property

#End Region

    Private Sub frmMainPrinterOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim li_Loop As Integer
        Dim ls_PrinterName As String

        'read the saved option
        If Reports.AppState.Program.GetSetting("Program", "Printer Option", "User") = "User" Then
            Me.rdoUser.Checked = True
        Else
            Me.rdoInstallation.Checked = True
        End If

        'fill the combos but don't select any items; this load code
        'will explicitly select the item after calling the various procs
        Me.cboPrinter.Items.Clear()

        'fill the printer list with the printers installed on the machine
        For li_Loop = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
            Me.cboPrinter.Items.Add(System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(li_Loop).ToString())
        Next
        ls_PrinterName = Reports.AppState.Program.Persisted.PrinterName.Trim

        'if there is no saved printer in the database, use the default printer
        If ls_PrinterName = vbNullString Then

            Dim LocalPrinterSettings As New System.Drawing.Printing.PrinterSettings
            ' A new PrinterSettings starts with the system default printer.
            ls_PrinterName = LocalPrinterSettings.PrinterName

        End If    'if ls_PrinterName is blank

        'set the printer - actually paper source is set within the
        'printer changed event 
        With Me.cboPrinter
            For li_Loop = 0 To .Items.Count - 1
                If CType(.Items(li_Loop), String) = ls_PrinterName Then
                    ' Setting SelectedIndex raises SelectedIndexChanged, which fills the paper
                    ' source list for this printer.
                    .SelectedIndex = li_Loop
                    Exit For
                End If
            Next
            'if nothing was selected and there are items in the list, select the first
            If .SelectedIndex = -1 And .Items.Count > 0 Then
                .SelectedIndex = 0
            End If
        End With    'cboPrinter

    End Sub

    Private Sub LoadCboPaperSource()
        Dim li_Index As Integer
        Dim printerSetting As New System.Drawing.Printing.PrinterSettings

        'local variables
        Dim defaultSource As System.Drawing.Printing.PaperSource

        'fill the paper bin dropdown for the selected printer
        printerSetting.PrinterName = Me.cboPrinter.SelectedItem
        Me.cboPaperSource.Items.Clear()
        Me.cboPaperSource.DisplayMember = "Display"

        For Each defaultSource In printerSetting.PaperSources
            Me.cboPaperSource.Items.Add(New cListItem(defaultSource.SourceName, defaultSource.Kind))
        Next

        'select the saved paper source
        With Me.cboPaperSource
            For li_Index = 0 To .Items.Count - 1
                ' Both kind and name must match, since several trays can share a Kind such as
                ' Custom.
                If CType(.Items(li_Index), cListItem).Id = Reports.AppState.Program.Persisted.PaperSource _
                AndAlso _
                CType(.Items(li_Index), cListItem).Display = Reports.AppState.Program.Persisted.PaperSourceName Then
                    .SelectedIndex = li_Index
                    Exit For
                End If
            Next

            'if there is only one item in the list, select it; if there
            'are multiple items and none have been selected (new machine?),
            'select the first.
            If .Items.Count > 0 AndAlso .SelectedIndex = -1 Then
                ' Falls back to the first tray when the saved one is not on this printer.
                .SelectedIndex = 0
            End If
        End With    'cboPaperSource

    End Sub


    Private Sub cboPrinter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPrinter.SelectedIndexChanged

        LoadCboPaperSource()

    End Sub

    Private Sub rdoUser_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoUser.CheckedChanged

        ' The two radio buttons are exclusive, so this handler runs whenever either changes; the
        ' printer and tray controls are live only for the computer option.
        Me.lblPrinter.Enabled = Me.rdoInstallation.Checked
        Me.cboPrinter.Enabled = Me.rdoInstallation.Checked
        Me.lblPaperSource.Enabled = Me.rdoInstallation.Checked
        Me.cboPaperSource.Enabled = Me.rdoInstallation.Checked

    End Sub

    Private Sub lnk_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkUser.LinkClicked

        'shortcut to the user settings
        If SavePrinterOption() Then
            Me.Close()
            frmUserSettings.DefInstance.Show()
        End If

    End Sub

    Private Function SavePrinterOption() As Boolean
        'function saves the printer option selected by the user

        Dim lb_Saved As Boolean

        Dim ls_PrinterOption As String

        'save the printer
        If Me.rdoUser.Checked Then
            ls_PrinterOption = "User"
        Else
            ls_PrinterOption = "Computer"
        End If
        Reports.AppState.Program.SaveSetting("Program", "Printer Option", ls_PrinterOption)

        'save the printer name
        Reports.AppState.Program.Persisted.PrinterName = Me.cboPrinter.Text
        'save the bin
        If Me.cboPaperSource.SelectedItem IsNot Nothing Then
            Reports.AppState.Program.Persisted.PaperSource = CType(Me.cboPaperSource.SelectedItem, cListItem).Id
            Reports.AppState.Program.Persisted.PaperSourceName = CType(Me.cboPaperSource.SelectedItem, cListItem).Display
        End If

        ' On a failed save the notice is shown and the form stays open for another try.
        lb_Saved = Reports.AppState.Program.SavePersistedData
        If Not lb_Saved Then
            Using printerdialog As New frmUACNotice(Reports.AppState.Session.fPrimary)
                printerdialog.ShowDialog()
            End Using
        End If

        Return lb_Saved

    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If SavePrinterOption() Then
            Me.Close()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        GetHelp()
    End Sub

    Private Sub frmMainPrinterOption_HelpRequested(ByVal sender As Object, ByVal hlpEvent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking it handled stops the request from also reaching the parent form.
        hlpEvent.Handled = True
        GetHelp()

    End Sub

    Private Sub GetHelp()
        'show the help topic

        Call Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "SysPrinterOptions")

    End Sub	'GetHelp

End Class
End Namespace
