' Lets the user edit a print layout's body font and paper source. On load, PutData shows the font
' and lists the paper sources of either the user's printer or the program's persisted printer,
' depending on the "Printer Option" setting. It then preselects the source matching the layout's
' stored kind and name. Font choices change the layout only in memory. Paper source choices are
' also copied into the user or program printer settings. OK saves the layout, and Cancel closes
' without calling Save.
Imports RenbeTix.Support
Namespace RenbeTix
Public Class frmRxLayoutMod_Mini

    Private mo_Layout As cRxLayout
    ''' <summary>
    ''' Set only by the constructor; it decides whether closing pops the session form stack.
    ''' </summary>
    Private mb_IsDialog As Boolean = False

    Private WithEvents erp As New ErrorProvider

    Public Sub New(ByVal ao_Layout As cRxLayout, ByVal ab_IsDialog As Boolean)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        mo_Layout = ao_Layout
        mb_IsDialog = ab_IsDialog

    End Sub

    Private Sub frmRxLayoutMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        PutData()

    End Sub

    Private Sub PutData()

        txtBodyFont.Font = mo_Layout.BodyFont
        txtBodyFont.Text = cGen.FontDescription(mo_Layout.BodyFont, True)

        ' The setting falls back to "User" when absent, so the user's printer is the default
        ' source.
        If Reports.AppState.Session.Pg.GetSetting("Program", "Printer Option", "User") = "User" Then
            txtPrinter.Text = Reports.AppState.Session.User.PrinterName
        Else
            txtPrinter.Text = Reports.AppState.Session.Pg.Persisted.PrinterName
        End If

        Dim ls_Printer As New System.Drawing.Printing.PrinterSettings
        Dim lo_Paper As System.Drawing.Printing.PaperSource

        ls_Printer.PrinterName = txtPrinter.Text
        cboPaperSource.Items.Clear()
        cboPaperSource.DisplayMember = "Display"

        ' Each list item carries SourceName as Display and Kind as Id, and the selection handler
        ' writes both back to the layout.
        For Each lo_Paper In ls_Printer.PaperSources
            cboPaperSource.Items.Add(New cListItem(lo_Paper.SourceName, lo_Paper.Kind))
        Next lo_Paper

        Dim li_Loop As Integer
        ' A tray is chosen only when both its kind and its name match the stored values, so a
        ' same-kind tray with another name is not picked.
        For li_Loop = 0 To cboPaperSource.Items.Count - 1
            '  value and name
            If CType(cboPaperSource.Items(li_Loop), cListItem).Id = mo_Layout.PaperSourceKind Then
                If CType(cboPaperSource.Items(li_Loop), cListItem).Display = mo_Layout.PaperSourceName Then
                    ' Setting SelectedIndex raises SelectedIndexChanged, so loading the form
                    ' already writes the selection into the layout and settings.
                    cboPaperSource.SelectedIndex = li_Loop
                    Exit For
                End If
            End If
        Next li_Loop
        ' Falls back to the first source when nothing matched. If the printer reports no sources,
        ' nothing is selected and the handler never runs.
        If cboPaperSource.Items.Count > 0 Then
            If cboPaperSource.SelectedIndex = -1 Then
                cboPaperSource.SelectedIndex = 0
            End If
        End If

    End Sub

    Private Sub frmRxLayoutMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Dialog instances skip this; other instances pop the top of the session form stack.
        If Not mb_IsDialog Then
            Reports.AppState.Session.FormStack.Pop()
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        mo_Layout.Save()
        Close()

    End Sub

    Private Sub btnBodyFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBodyFont.Click

        Dim lo_Font As New FontDialog()

        erp.SetError(btnBodyFont, "")
        lo_Font.ShowEffects = False
        lo_Font.Font = mo_Layout.BodyFont

        If lo_Font.ShowDialog(Me) = DialogResult.OK Then
            ' Names longer than 40 characters after trimming are rejected, and the layout keeps
            ' its previous font.
            If lo_Font.Font.Name.Trim.Length > 40 Then
                erp.SetError(btnBodyFont, "Invalid Font")
                MessageBox.Show("The selected font is not suitable.  Please select a different font.", "Invalid Font", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                mo_Layout.BodyFont = lo_Font.Font
                txtBodyFont.Font = lo_Font.Font
                txtBodyFont.Text = cGen.FontDescription(lo_Font.Font, False)
            End If
        End If
        ' Runs after either outcome, including when the dialog is cancelled.
        lo_Font.Dispose()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Close()

    End Sub

    Private Sub cboSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPaperSource.SelectedIndexChanged

        mo_Layout.PaperSourceKind = CType(cboPaperSource.SelectedItem, cListItem).Id
        mo_Layout.PaperSourceName = CType(cboPaperSource.SelectedItem, cListItem).Display
        ' On the user path the change is saved at once through the session connection; on the
        ' other path it only sets the persisted properties.
        If Reports.AppState.Session.Pg.GetSetting("Program", "Printer Option", "User") = "User" Then

            Reports.AppState.Session.User.PaperSource = mo_Layout.PaperSourceKind
            Reports.AppState.Session.User.PaperSourceName = mo_Layout.PaperSourceName
            Reports.AppState.Session.User.Save(Reports.AppState.Session.Pg.Connection)
        Else

            Reports.AppState.Session.Pg.Persisted.PaperSource = mo_Layout.PaperSourceKind
            Reports.AppState.Session.Pg.Persisted.PaperSourceName = mo_Layout.PaperSourceName
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub frmRxLayoutMod_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled keeps the help request from being handled again after this
        ' topic is shown.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpLayoutMini")

    End Sub

End Class
End Namespace
