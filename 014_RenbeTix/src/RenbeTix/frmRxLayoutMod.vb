' Dialog for editing one report's print layout: title style, copies, date stamp, page number,
' fonts, paper and margins. It fills its controls from the cRxLayout passed to the constructor and
' from the session's printer settings. The Page Setup and font dialogs write straight into that
' layout, while title style, copies and checkboxes are copied in only on OK or into a separate
' layout for preview. OK saves just this layout, or, for the global layout identifier, copies the
' settings onto every row of aRpLayout after confirmation.
Option Strict On
Option Infer On

#Region " Imports "

Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

#End Region

Namespace RenbeTix
''' <summary>
''' Modal editor that holds one cRxLayout for its whole lifetime and writes edits into it.
''' </summary>
Public Class frmRxLayoutMod
    Inherits System.Windows.Forms.Form

#Region "Member Variables"
    ''' <summary>
    ''' Layout being edited; its Save is called from OK, so the caller sees every change made here,
    ''' even when the dialog is cancelled after Page Setup or a font change.
    ''' </summary>
    Private mo_Layout As cRxLayout
    ''' <summary>
    ''' Marks a font button whose chosen font was rejected; each font handler clears its own
    ''' button's mark before reopening the dialog.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider
#End Region

#Region " Construction and Destruction "

    ''' <summary>
    ''' The layout must not be Nothing, because Load and every handler read from it.
    ''' </summary>
    Public Sub New(ByVal ao_Layout As cRxLayout)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        mo_Layout = ao_Layout
    End Sub

#End Region

#Region "Form Event Handlers"

    Private Sub frmRxLayoutMod_Load(ByVal ac_Sender As Object, ByVal ac_E As System.EventArgs) Handles MyBase.Load
        ' Fills the title style list before selecting from it; each item pairs the display text
        ' with the enum value as its Id.
        With cboTitleStyle
            .DisplayMember = "Display"
            .Items.Clear()
            .Items.Add(New cListItem(cGen.RpTitleStyleAsString(RpTitleStyle.CenteredOnPageBorderUpper), RpTitleStyle.CenteredOnPageBorderUpper))
            .Items.Add(New cListItem(cGen.RpTitleStyleAsString(RpTitleStyle.CenteredOnPageBorderTitleCase), RpTitleStyle.CenteredOnPageBorderTitleCase))
            .Items.Add(New cListItem(cGen.RpTitleStyleAsString(RpTitleStyle.CenteredOnPageNoBorderUpper), RpTitleStyle.CenteredOnPageNoBorderUpper))
            .Items.Add(New cListItem(cGen.RpTitleStyleAsString(RpTitleStyle.CenteredOnPageNoBorderTitleCase), RpTitleStyle.CenteredOnPageNoBorderTitleCase))
            .Items.Add(New cListItem(cGen.RpTitleStyleAsString(RpTitleStyle.CenteredOnContentBorderUpper), RpTitleStyle.CenteredOnContentBorderUpper))
            .Items.Add(New cListItem(cGen.RpTitleStyleAsString(RpTitleStyle.CenteredOnContentBorderTitleCase), RpTitleStyle.CenteredOnContentBorderTitleCase))
            .Items.Add(New cListItem(cGen.RpTitleStyleAsString(RpTitleStyle.CenteredOnContentNoBorderUpper), RpTitleStyle.CenteredOnContentNoBorderUpper))
            .Items.Add(New cListItem(cGen.RpTitleStyleAsString(RpTitleStyle.CenteredOnContentNoBorderTitleCase), RpTitleStyle.CenteredOnContentNoBorderTitleCase))
            .Items.Add(New cListItem(cGen.RpTitleStyleAsString(RpTitleStyle.LeftAlignedAboveHeaders), RpTitleStyle.LeftAlignedAboveHeaders))
        End With
        ' Loads printer, paper, margin and font text; it runs before the one-time values below so
        ' a later Page Setup refresh cannot reset them.
        GetCustomPageSetup()

        nudCopies.Value = CDec(mo_Layout.Copies)
        chkDateStamp.Checked = mo_Layout.IncludeDateStamp
        chkPageNumber.Checked = mo_Layout.IncludePageNumber

        ' Selects the list item whose Id equals the stored style, e.g. a stored
        ' LeftAlignedAboveHeaders selects index 8.
        For li_Style As Integer = 0 To cboTitleStyle.Items.Count - 1
            If DirectCast(cboTitleStyle.Items(li_Style), cListItem).Id = CInt(mo_Layout.TitleStyle) Then
                cboTitleStyle.SelectedIndex = li_Style
                Exit For
            End If
        Next

        ' A stored style not in the list leaves nothing selected, so the first entry is used; OK
        ' and Preview cast SelectedItem and need a selection.
        If cboTitleStyle.SelectedIndex = -1 Then
            cboTitleStyle.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Fills the printer, page setup and font controls from mo_Layout and the printer settings. It
    ''' runs on load and again after Page Setup. Copies, the checkboxes and the title style are
    ''' loaded once, on load, so Page Setup keeps what the user has changed there.
    ''' </summary>
    Private Sub GetCustomPageSetup()
        Dim lo_Pgs As PageSettings = New PageSettings
        Dim lo_PSz As PaperSize
        Dim lr_PSor As PaperSource
        Dim lo_Prt As New PrinterSettings
        Dim li_PSor As Integer
        Dim ls_PSor As String
        ' The "Printer Option" setting picks the source of printer name and paper source: "User"
        ' reads the user's record, any other value reads the persisted store.
        If Reports.AppState.Session2.SettingsStore.GetSetting("Program", "Printer Option", "User") = "User" Then
            lo_Prt.PrinterName = Reports.AppState.Session2.User.PrinterName
            li_PSor = Reports.AppState.Session2.User.PaperSource
            ls_PSor = Reports.AppState.Session2.User.PaperSourceName
            txtPrinter.Text = Reports.AppState.Session2.User.PrinterName
        Else
            lo_Prt.PrinterName = Reports.AppState.Session2.SettingsStore.Persisted.PrinterName
            li_PSor = Reports.AppState.Session2.SettingsStore.Persisted.PaperSource
            ls_PSor = Reports.AppState.Session2.SettingsStore.Persisted.PaperSourceName
            txtPrinter.Text = Reports.AppState.Session2.SettingsStore.Persisted.PrinterName
        End If
        lo_Pgs.PrinterSettings = lo_Prt

        ' Paper size is matched by Kind only; if no size on this printer matches, the box keeps
        ' whatever text it had.
        For Each lo_PSz In lo_Pgs.PrinterSettings.PaperSizes
            If lo_PSz.Kind = mo_Layout.PaperSizeKind Then
                txtPaperSize.Text = lo_PSz.PaperName
                Exit For
            End If
        Next
        ' A paper source must match both kind and name, so a printer with two trays of the same
        ' kind shows the named one.
        For Each lr_PSor In lo_Prt.PaperSources
            If lr_PSor.Kind = li_PSor AndAlso lr_PSor.SourceName = ls_PSor Then
                txtPaperSource.Text = lr_PSor.SourceName
                Exit For
            End If
        Next

        If mo_Layout.Landscape Then
            txtOrientation.Text = "Landscape"
        Else
            txtOrientation.Text = "Portrait"
        End If

        ' Margins are held as hundredths of an inch, as System.Drawing.Printing.Margins uses, and
        ' shown in inches: 75 becomes "0.75".
        txtLeft.Text = CStr(mo_Layout.LeftMargin / 100)
        txtTop.Text = CStr(mo_Layout.TopMargin / 100)
        txtRight.Text = CStr(mo_Layout.RightMargin / 100)
        txtBottom.Text = CStr(mo_Layout.BottomMargin / 100)

        txtTitleFont.Font = mo_Layout.TitleFont
        ' Each box is drawn in the font it describes, so the user sees a sample.
        txtTitleFont.Text = cGen.FontDescription(mo_Layout.TitleFont, True)
        txtHeadingFont.Font = mo_Layout.HeadingFont
        txtHeadingFont.Text = cGen.FontDescription(mo_Layout.HeadingFont, True)
        txtBodyFont.Font = mo_Layout.BodyFont
        txtBodyFont.Text = cGen.FontDescription(mo_Layout.BodyFont, True)
    End Sub

#End Region

#Region "Control Event Handlers"

    ''' <summary>
    ''' The values of the title style, copies and checkbox controls are copied into the layout
    ''' first, so both branches below save them.
    ''' </summary>
    Private Sub btnOK_Click(ByVal ac_Sender As Object, ByVal ac_E As System.EventArgs) Handles btnOK.Click
        mo_Layout.TitleStyle = CType(DirectCast(cboTitleStyle.SelectedItem, cListItem).Id, RpTitleStyle)
        mo_Layout.Copies = CInt(nudCopies.Value)
        mo_Layout.IncludeDateStamp = chkDateStamp.Checked
        mo_Layout.IncludePageNumber = chkPageNumber.Checked

        ' The global layout identifier applies its settings to every stored report layout;
        ' answering No leaves the form open and saves nothing, though the fields above are already
        ' set in memory.
        If mo_Layout.RpIdentifier = RpIdentifier.RpLayout Then
            If MessageBox.Show("Are you sure you want to apply these settings to all reports?", "Global Report Layout", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' Uses the session's shared command object, so its CommandText is replaced for any
                ' later user of that command.
                Reports.AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Identifier, State, IdRef FROM aRpLayout"
                Dim lo_Dad As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
                lo_Dad.SelectCommand = Reports.AppState.Session2.CompanyFormats.Cmd
                Dim lo_Dst As DataTable = New DataTable
                lo_Dad.Fill(lo_Dst)
                ' Progress runs from 1 to the row count; with no rows the loop saves nothing and
                ' the form still closes.
                Reports.AppState.MainForm.ProgressStart("Updating Reports", lo_Dst.Rows.Count)
                Dim li_Rpt As Integer = 0
                For Each lo_Drw As DataRow In lo_Dst.Rows
                    li_Rpt += 1
                    Reports.AppState.MainForm.ProgressUpdate(li_Rpt, "")
                    ' Each row is rebuilt as its own layout from its Identifier, State and IdRef,
                    ' then only the settings below are overwritten before Save; other stored
                    ' values, such as date format, stay as they were.
                    Dim lo_Lay As cRxLayout = New cRxLayout(CType(CInt(lo_Drw.Item("Identifier")), RpIdentifier), CStr(lo_Drw.Item("State")), CInt(lo_Drw.Item("IdRef")))

                    lo_Lay.TitleStyle = mo_Layout.TitleStyle
                    lo_Lay.TitleFont = mo_Layout.TitleFont
                    lo_Lay.HeadingFont = mo_Layout.HeadingFont
                    lo_Lay.BodyFont = mo_Layout.BodyFont
                    lo_Lay.PaperSizeKind = mo_Layout.PaperSizeKind
                    lo_Lay.PaperSourceKind = mo_Layout.PaperSourceKind
                    lo_Lay.PaperSourceName = mo_Layout.PaperSourceName
                    lo_Lay.Landscape = mo_Layout.Landscape
                    lo_Lay.IncludeDateStamp = mo_Layout.IncludeDateStamp
                    lo_Lay.IncludePageNumber = mo_Layout.IncludePageNumber
                    lo_Lay.Copies = mo_Layout.Copies
                    lo_Lay.LeftMargin = mo_Layout.LeftMargin
                    lo_Lay.TopMargin = mo_Layout.TopMargin
                    lo_Lay.RightMargin = mo_Layout.RightMargin
                    lo_Lay.BottomMargin = mo_Layout.BottomMargin
                    lo_Lay.Save()

                Next
                Reports.AppState.MainForm.ProgressEnd()
                Cursor.Current = Cursors.Default
                Me.Close()
            End If
        Else
            ' A single report saves only its own layout.
            mo_Layout.Save()
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal ac_Sender As Object, ByVal ac_E As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the standard Page Setup dialog seeded from the layout, then writes the accepted values
    ''' back and refreshes the display.
    ''' </summary>
    Private Sub btnPageSetup_Click(ByVal ac_Sender As Object, ByVal ac_E As System.EventArgs) Handles btnPageSetup.Click
        Dim lo_PgS As PageSettings
        Dim lo_PgD As PageSetupDialog
        Dim lo_PSz As PaperSize = Nothing
        Dim lo_PSr As PaperSource = Nothing
        Dim lo_Pgr As PrinterSettings = New PrinterSettings
        ' Chooses the printer name by the same "Printer Option" rule as GetCustomPageSetup.
        lo_Pgr.PrinterName = If(Reports.AppState.Session2.SettingsStore.GetSetting("Program", "Printer Option", "User") = "User", Reports.AppState.Session2.User.PrinterName, Reports.AppState.Session2.SettingsStore.Persisted.PrinterName)
        ' The loop variable is declared outside the loop, so when no size matches it keeps the
        ' last size enumerated, and Nothing only if the printer lists none; the source loop below
        ' works the same way.
        For Each lo_PSz In lo_Pgr.PaperSizes
            If lo_PSz.Kind = mo_Layout.PaperSizeKind Then Exit For
        Next
        For Each lo_PSr In lo_Pgr.PaperSources
            If lo_PSr.Kind = mo_Layout.PaperSourceKind AndAlso lo_PSr.SourceName = mo_Layout.PaperSourceName Then Exit For
        Next

        lo_PgS = New PageSettings
        lo_PgS.PrinterSettings = lo_Pgr
        lo_PgS.PaperSize = lo_PSz
        lo_PgS.PaperSource = lo_PSr
        lo_PgS.Landscape = mo_Layout.Landscape
        ' Margins is built with left, right, top, bottom order, unlike the layout's property
        ' order.
        lo_PgS.Margins = New System.Drawing.Printing.Margins(mo_Layout.LeftMargin, mo_Layout.RightMargin, mo_Layout.TopMargin, mo_Layout.BottomMargin)

        lo_PgD = New PageSetupDialog
        lo_PgD.AllowPrinter = False
        lo_PgD.PageSettings = lo_PgS
        ' A Custom paper size has its raw kind set to 1 before the dialog opens.
        If lo_PgD.PageSettings.PaperSize.Kind = PaperKind.Custom Then
            lo_PgD.PageSettings.PaperSize.RawKind = 1
        End If

        ' On Cancel nothing changes; on OK the layout takes the dialog's size, source, orientation
        ' and margins, still in hundredths of an inch.
        If lo_PgD.ShowDialog(Me) = DialogResult.OK Then
            mo_Layout.PaperSizeKind = lo_PgD.PageSettings.PaperSize.Kind
            mo_Layout.PaperSourceKind = CInt(lo_PgD.PageSettings.PaperSource.Kind)
            mo_Layout.PaperSourceName = lo_PgD.PageSettings.PaperSource.SourceName
            mo_Layout.Landscape = lo_PgD.PageSettings.Landscape
            mo_Layout.LeftMargin = lo_PgD.PageSettings.Margins.Left
            mo_Layout.TopMargin = lo_PgD.PageSettings.Margins.Top
            mo_Layout.RightMargin = lo_PgD.PageSettings.Margins.Right
            mo_Layout.BottomMargin = lo_PgD.PageSettings.Margins.Bottom
            ' The paper source is also remembered for the printer option in use: the user record
            ' is saved to the settings connection at once, while the persisted store is only
            ' assigned here.
            If Reports.AppState.Session2.SettingsStore.GetSetting("Program", "Printer Option", "User") = "User" Then
                Reports.AppState.Session2.User.PaperSource = mo_Layout.PaperSourceKind
                Reports.AppState.Session2.User.PaperSourceName = mo_Layout.PaperSourceName
                Reports.AppState.Session2.User.Save(Reports.AppState.Session2.SettingsStore.Connection)
            Else
                Reports.AppState.Session2.SettingsStore.Persisted.PaperSource = mo_Layout.PaperSourceKind
                Reports.AppState.Session2.SettingsStore.Persisted.PaperSourceName = mo_Layout.PaperSourceName
            End If
            ' This refresh leaves copies, the checkboxes and the title style as the user set them.
            GetCustomPageSetup()
        End If

    End Sub

    ''' <summary>
    ''' The three font handlers share one pattern: clear the mark, seed the dialog with the layout's
    ''' current font, and on OK accept only names of at most 40 characters after trimming.
    ''' </summary>
    Private Sub btnTitleFont_Click(ByVal ac_Sender As Object, ByVal ac_E As System.EventArgs) Handles btnTitleFont.Click
        Dim lo_FntD As New FontDialog
        erp.SetError(btnTitleFont, "")
        lo_FntD.ShowEffects = False
        lo_FntD.Font = mo_Layout.TitleFont
        If lo_FntD.ShowDialog(Me) = DialogResult.OK Then
            ' A 41-character name is rejected: the button is marked, a message is shown, and the
            ' layout keeps its previous font.
            If lo_FntD.Font.Name.Trim.Length > 40 Then
                erp.SetError(btnTitleFont, "Invalid Font")
                MessageBox.Show("The selected font is not suitable.  Please select a different font.", "Invalid Font", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ' An accepted font goes into the layout at once, so a later Cancel does not undo
                ' it because OK saves the same object.
                mo_Layout.TitleFont = lo_FntD.Font
                txtTitleFont.Font = lo_FntD.Font
                txtTitleFont.Text = cGen.FontDescription(lo_FntD.Font, False)
            End If
        End If
        ' Disposed on every path, accepted, rejected or cancelled.
        lo_FntD.Dispose()
    End Sub

    ''' <summary>
    ''' Same as the title font handler, for the heading font.
    ''' </summary>
    Private Sub btnHeadingFont_Click(ByVal ac_Sender As Object, ByVal ac_E As System.EventArgs) Handles btnHeadingFont.Click
        Dim lo_FntD As New FontDialog

        erp.SetError(btnHeadingFont, "")
        lo_FntD.ShowEffects = False
        lo_FntD.Font = mo_Layout.HeadingFont
        If lo_FntD.ShowDialog(Me) = DialogResult.OK Then
            If lo_FntD.Font.Name.Trim.Length > 40 Then
                erp.SetError(btnHeadingFont, "Invalid Font")
                MessageBox.Show("The selected font is not suitable.  Please select a different font.", "Invalid Font", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                mo_Layout.HeadingFont = lo_FntD.Font
                txtHeadingFont.Font = lo_FntD.Font
                txtHeadingFont.Text = cGen.FontDescription(lo_FntD.Font, False)
            End If
        End If
        lo_FntD.Dispose()
    End Sub

    ''' <summary>
    ''' Same as the title font handler, for the body font.
    ''' </summary>
    Private Sub btnBodyFont_Click(ByVal ac_Sender As Object, ByVal ac_E As System.EventArgs) Handles btnBodyFont.Click
        Dim lo_FntD As New FontDialog

        erp.SetError(btnBodyFont, "")
        lo_FntD.ShowEffects = False
        lo_FntD.Font = mo_Layout.BodyFont
        If lo_FntD.ShowDialog(Me) = DialogResult.OK Then
            If lo_FntD.Font.Name.Trim.Length > 40 Then
                erp.SetError(btnBodyFont, "Invalid Font")
                MessageBox.Show("The selected font is not suitable.  Please select a different font.", "Invalid Font", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                mo_Layout.BodyFont = lo_FntD.Font
                txtBodyFont.Font = lo_FntD.Font
                txtBodyFont.Text = cGen.FontDescription(lo_FntD.Font, False)
            End If
        End If
        lo_FntD.Dispose()
    End Sub

    Private Sub btnPreview_Click(ByVal ac_Sender As Object, ByVal ac_E As System.EventArgs) Handles btnPreview.Click
        ' Push yourself onto the Stack so that you can get Active and pop in your event handler when your preview window closes
        Dim lo_Lay As New cRxLayout

        ' The preview uses a fresh layout built from the current, unsaved control values and
        ' mo_Layout, so previewing never changes the layout being edited.
        lo_Lay.TitleStyle = CType(DirectCast(cboTitleStyle.SelectedItem, cListItem).Id, RpTitleStyle)
        lo_Lay.IncludeDateStamp = chkDateStamp.Checked
        lo_Lay.IncludePageNumber = chkPageNumber.Checked
        lo_Lay.DateFormat = mo_Layout.DateFormat
        lo_Lay.TitleFont = mo_Layout.TitleFont
        ' Line heights come from each font's Height so the preview spaces rows the same way the
        ' fonts will draw.
        lo_Lay.TitleHeight = lo_Lay.TitleFont.Height
        lo_Lay.HeadingFont = mo_Layout.HeadingFont
        lo_Lay.HeadingHeight = mo_Layout.HeadingFont.Height
        lo_Lay.BodyFont = mo_Layout.BodyFont
        lo_Lay.BodyHeight = mo_Layout.BodyFont.Height
        lo_Lay.PaperSizeKind = mo_Layout.PaperSizeKind
        lo_Lay.PaperSourceKind = mo_Layout.PaperSourceKind
        lo_Lay.PaperSourceName = mo_Layout.PaperSourceName
        lo_Lay.Landscape = mo_Layout.Landscape
        lo_Lay.Copies = CInt(nudCopies.Value)
        lo_Lay.LeftMargin = mo_Layout.LeftMargin
        lo_Lay.RightMargin = mo_Layout.RightMargin
        lo_Lay.TopMargin = mo_Layout.TopMargin
        lo_Lay.BottomMargin = mo_Layout.BottomMargin
        ' Legal paper gets 1400 on the long side and every other kind 1100, with 850 on the short
        ' side; Landscape swaps height and width, e.g. Legal landscape is 850 high by 1400 wide.
        If mo_Layout.PaperSizeKind = PaperKind.Legal Then
            If mo_Layout.Landscape Then
                lo_Lay.PageHeight = 850.0F
                lo_Lay.PageWidth = 1400.0F
            Else
                lo_Lay.PageHeight = 1400.0F
                lo_Lay.PageWidth = 850.0F
            End If
        Else
            If mo_Layout.Landscape Then
                lo_Lay.PageHeight = 850.0F
                lo_Lay.PageWidth = 1100.0F
            Else
                lo_Lay.PageHeight = 1100.0F
                lo_Lay.PageWidth = 850.0F
            End If
        End If

        Dim lo_Rep As New Reports.LayoutPreviewReport(lo_Lay)
        ' The push happens before Generate so the preview can find this form on the stack.
        Reports.AppState.Session2.FormStack.Push(Me)

        lo_Rep.Generate()
    End Sub

    ''' <summary>
    ''' Pops the form stack only when this form is an MDI child.
    ''' </summary>
    Private Sub frmRxLayoutMod_Closing(ByVal ac_Sender As Object, ByVal ac_E As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If Me.IsMdiChild Then
            Reports.AppState.Session2.FormStack.Pop()
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal ac_Sender As Object, ByVal ac_E As System.EventArgs) Handles btnHelp.Click
        ShowHelpTopic()
    End Sub

    Private Sub frmRxLayoutMod_HelpRequested(ByVal ac_Sender As Object, ByVal ac_E As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the request handled stops F1 help from also going to parent controls; both help
        ' paths open the same "RpLayout" topic.
        ac_E.Handled = True
        ShowHelpTopic()
    End Sub
    Private Sub ShowHelpTopic()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpLayout")
    End Sub

#End Region

End Class
End Namespace
