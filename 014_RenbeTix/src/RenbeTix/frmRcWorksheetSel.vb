' Lets the user pick recipients from the aRc table and run the worksheet report for them, with the
' choice to display, print, post or file it. On load the form restores the worksheet option, dates
' and text from company settings, then fills the list. Before each report action, and again when
' the form closes, zFormClose stores the chosen option and a tag string, so the report runs after
' the tag is saved. The four report buttons are enabled only while at least one list item is
' selected. zSetButtons re-evaluates this after a load, a selection change or a special selection.
Namespace RenbeTix
Public Class frmRcWorksheetSel
    Inherits System.Windows.Forms.Form


#Region "Private Variables"

    ''' <summary>
    ''' Declared WithEvents so that SelectionComplete raised by the special-selection helper reaches
    ''' zSpecialSelection. A new instance replaces the old one on each link click.
    ''' </summary>
    Private WithEvents mo_SpSelect As clsSpSelect

#End Region


#Region "Public Sub New()"

    ''' <summary>
    ''' Making the main form the MdiParent opens this form as a child window inside it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        MdiParent = AppState.MainForm

    End Sub

#End Region

    Private Sub Closing_(ByVal ai_Sender As Object, ByVal ai_e As System.ComponentModel.CancelEventArgs) _
            Handles MyBase.Closing
        'Handles the Closing event

        Call zFormClose()

        ' Pops the application form stack only after the current options have been saved.
        AppState.FormStack.Pop()

    End Sub

    ''' <summary>
    ''' Rows with Status 1 are always listed, and Status 2 rows are added when chkInactive is
    ''' checked, all ordered by ListPosition. Each row becomes a cListItem holding the formatted
    ''' name and its Id. The row matching clsPMain.IdSelected is preselected, otherwise the first
    ''' row.
    ''' </summary>
    Private Sub zLoadList()

        Dim lo_DR As OleDb.OleDbDataReader
        Dim ll_Rcd, ll_Row As Integer
        Dim ls_SQLText As String = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix " _
                & "FROM aRc " _
                & "WHERE Status = " & 1 & " "

        If chkInactive.Checked Then

            ' With inactive included, the text ends as "WHERE Status = 1 OR Status = 2 ORDER BY
            ' ListPosition".
            ls_SQLText &= "OR Status = " & 2 & " "

        End If

        ls_SQLText &= "ORDER BY ListPosition"

        With New OleDb.OleDbCommand

            .Connection = AppState.Company.Connection
            .CommandText = ls_SQLText

            lo_DR = .ExecuteReader

        End With

        With lst

            .Items.Clear()
            .DisplayMember = "Display"

            Try
                While lo_DR.Read()

                    ll_Rcd = CInt(lo_DR("Id"))
                    ' Middle name, prefix and suffix go through Convert.ToString, so a DBNull
                    ' becomes an empty string. First and last name use CStr, which throws on
                    ' DBNull, so those columns must hold values.
                    Dim ls_Str As String = RenbeTix.Support.cGen.FormatName(AppState.Company.NameFormat, CStr(lo_DR("FirstName")), Convert.ToString(lo_DR("MiddleName")), CStr(lo_DR("LastName")), Convert.ToString(lo_DR("Prefix")), Convert.ToString(lo_DR("Suffix")))
                    ll_Row = .Items.Add(New cListItem(ls_Str, ll_Rcd))

                    ' Because the selection is set inside the loop, a later matching Id would
                    ' override an earlier one.
                    If ll_Rcd = clsPMain.IdSelected Then

                        .SelectedIndex = ll_Row

                    End If

                End While
            Finally
                ' Closing in Finally releases the reader even if name formatting throws partway
                ' through.
                lo_DR.Close()
            End Try

            ' Falls back to the first row so the buttons start enabled. An empty list keeps -1,
            ' and zSetButtons then disables them.
            If .SelectedIndex = -1 AndAlso .Items.Count > 0 Then

                .SelectedIndex = 0

            End If

            Call zSetButtons()

            .Tag = Support.cEnum.RpIdentifier.Recipient

        End With

    End Sub

    Private Sub Loading_(ByVal ai_Sender As Object, ByVal ai_e As System.EventArgs) _
            Handles MyBase.Load
        'Handles the Load event

        Me.dtpPayDate.Value = #1/1/1753#
        ' The dates come from the "Payroll 1099" section, with a default written as MM/dd/yyyy for
        ' SavedDate to read.
        Me.dtpBeginning.Value = cGen.SavedDate(AppState.Company.ReadSetting("Payroll 1099", "Begin Date", Format(#1/1/1753#, "MM/dd/yyyy")))
        Me.dtpEnding.Value = cGen.SavedDate(AppState.Company.ReadSetting("Payroll 1099", "End Date", Format(#1/1/1753#, "MM/dd/yyyy")))

        Me.txtText.Text = AppState.Company.ReadSetting("Recipient", "Worksheet Text", "")

        ' A stored 0 checks Pay Date, 1 checks Period and any other number checks Text. Checking a
        ' radio fires its CheckedChanged handler, which enables the matching inputs. A non-numeric
        ' stored value makes CInt throw.
        Select Case CInt(AppState.Company.ReadSetting("Recipient", "Worksheet Option", "0"))

            Case 0

                Me.rdoPayDate.Checked = True

            Case 1

                Me.rdoPeriod.Checked = True

            Case Else

                Me.rdoText.Checked = True

        End Select

        Call zLoadList()

    End Sub

    Private Sub Click_btnClose(ByVal ai_Sender As Object, ByVal ai_e As System.EventArgs) _
            Handles btnClose.Click
        'Handles Click event of Close

        Me.Close()

    End Sub

    Private Sub Click_chkInactive(ByVal ai_Sender As Object, ByVal ai_e As System.EventArgs) _
            Handles chkInactive.CheckedChanged
        'Handles CheckChanged event of IncludeInactive

        Call zLoadList()

    End Sub

    ''' <summary>
    ''' The helper is placed 300 pixels right of and 100 below the main form's top-left corner. It
    ''' receives the link and the list and runs in Display mode.
    ''' </summary>
    Private Sub Click_lnkSelect(ByVal ai_Sender As System.Object, ByVal ai_Sel As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
            Handles lnkSelect.LinkClicked
        'Handles the LinkClicked event

        Dim lo_Location As New System.Drawing.Point

        lo_Location.X = AppState.MainForm.Left + 300
        lo_Location.Y = AppState.MainForm.Top + 100

        mo_SpSelect = New clsSpSelect(lnkSelect, lst, lo_Location, Support.cEnum.ProgramMode.Display)

    End Sub

    Private Sub zSpecialSelection() _
            Handles mo_SpSelect.SelectionComplete
        'Handles the Special Selection SelectionComplete event

        Call zSetButtons()

    End Sub

    ''' <summary>
    ''' All four report buttons follow one condition: whether the list has any selected item.
    ''' </summary>
    Private Sub zSetButtons()

        If lst.SelectedItems.Count > 0 Then

            btnDisplay.Enabled = True
            btnPrint.Enabled = True
            btnPost.Enabled = True
            btnFile.Enabled = True

        Else

            btnDisplay.Enabled = False
            btnPrint.Enabled = False
            btnPost.Enabled = False
            btnFile.Enabled = False

        End If

    End Sub

    Private Sub List_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged

        Call zSetButtons()

    End Sub

    Private Sub Click_btnSetup(ByVal ai_Sender As Object, ByVal ai_e As System.EventArgs) _
            Handles btnSetup.Click

        Dim lfrm As New frmRcWorksheetSet
        lfrm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Pushes this form onto the session form stack before opening the layout editor for the
    ''' worksheet report.
    ''' </summary>
    Private Sub Click_btnLayout(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayout.Click
        AppState.Session.FormStack.Push(Me)

        Dim lfrm As New Reports.Form1099WorksheetReport
        lfrm.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' zFormClose runs first so the stored option and tag match the current choices when the report
    ''' reads them. The selected items are then copied into a typed list for GenerateForItems.
    ''' </summary>
    Private Sub zDisplay(ByVal ai_Sender As Object, ByVal ai_e As System.EventArgs) _
            Handles btnDisplay.Click
        'Handles the Click event of the Display button

        Dim lo_RcList As New System.Collections.Generic.List(Of cListItem)
        Dim lo_Item As RenbeTix.Support.cListItem

        Call zFormClose()

        For Each lo_Item In Me.lst.SelectedItems

            lo_RcList.Add(lo_Item)

        Next lo_Item

        With New Reports.Form1099WorksheetReport

            .GenerateForItems(lo_RcList)

        End With

        ' Display pushes this form onto the session stack after generating; Print and Post do not.
        AppState.Session.FormStack.Push(Me)

    End Sub

    ''' <summary>
    ''' Follows the same steps as zDisplay but calls GenerateAndShow and does not push the form.
    ''' </summary>
    Private Sub zPrint(ByVal ai_Sender As Object, ByVal ai_e As System.EventArgs) _
            Handles btnPrint.Click
        'Handles the Click event of the Print button

        Dim lo_RcList As New System.Collections.Generic.List(Of cListItem)
        Dim lo_Item As RenbeTix.Support.cListItem

        Call zFormClose()

        For Each lo_Item In Me.lst.SelectedItems

            lo_RcList.Add(lo_Item)

        Next lo_Item

        With New Reports.Form1099WorksheetReport

            .GenerateAndShow(lo_RcList)

        End With

    End Sub

    ''' <summary>
    ''' Follows the same save-then-copy steps, passing the selection to GenerateAndPost.
    ''' </summary>
    Private Sub zPost(ByVal ai_Sender As Object, ByVal ai_e As System.EventArgs) _
            Handles btnPost.Click
        'Handles the Click event of the Post button

        Dim lo_RcList As New System.Collections.Generic.List(Of cListItem)
        Dim lo_Item As RenbeTix.Support.cListItem

        Call zFormClose()

        For Each lo_Item In Me.lst.SelectedItems

            lo_RcList.Add(lo_Item)

        Next lo_Item

        With New Reports.Form1099WorksheetReport

            .GenerateAndPost(lo_RcList)

        End With

    End Sub

    ''' <summary>
    ''' Like zDisplay, it saves settings, copies the selection, generates through GenerateAndFile
    ''' and then pushes this form.
    ''' </summary>
    Private Sub Click_btnFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFile.Click
        Dim lr_RcList As New System.Collections.Generic.List(Of cListItem)
        Dim lr_Item As RenbeTix.Support.cListItem

        Call zFormClose()

        For Each lr_Item In Me.lst.SelectedItems

            lr_RcList.Add(lr_Item)

        Next lr_Item

        With New Reports.Form1099WorksheetReport

            .GenerateAndFile(lr_RcList)

        End With

        AppState.Session.FormStack.Push(Me)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both on the radio that turns off and on the one that turns on. So each
    ''' switch disables the old group and enables the new one.
    ''' </summary>
    Private Sub Click_rdoPayDate(ByVal ai_Sender As Object, ByVal ai_e As System.EventArgs) _
            Handles rdoPayDate.CheckedChanged

        Me.lblPayDate.Enabled = Me.rdoPayDate.Checked
        Me.dtpPayDate.Enabled = Me.rdoPayDate.Checked

    End Sub

    Private Sub Click_rdoPeriod(ByVal ai_Sender As Object, ByVal ai_e As System.EventArgs) _
            Handles rdoPeriod.CheckedChanged

        Me.lblBeginning.Enabled = Me.rdoPeriod.Checked
        Me.dtpBeginning.Enabled = Me.rdoPeriod.Checked
        Me.lblEnding.Enabled = Me.rdoPeriod.Checked
        Me.dtpEnding.Enabled = Me.rdoPeriod.Checked

    End Sub

    Private Sub Click_rdoText(ByVal ai_Sender As Object, ByVal ai_e As System.EventArgs) _
            Handles rdoText.CheckedChanged

        Me.lblText.Enabled = Me.rdoText.Checked
        Me.txtText.Enabled = Me.rdoText.Checked

    End Sub

    ''' <summary>
    ''' When the user's auto-capitals setting is on, the text is replaced by its ProperNoun form
    ''' before focus leaves the box.
    ''' </summary>
    Private Sub Validating_txtText(ByVal ai_Sender As Object, ByVal ai_e As System.ComponentModel.CancelEventArgs) _
            Handles txtText.Validating
        'Handles the Validating event

        If AppState.User.Setting_AutoCapitals Then

            CType(ai_Sender, System.Windows.Forms.TextBox).Text = RenbeTix.Support.cGen.ProperNoun(CType(ai_Sender, System.Windows.Forms.TextBox).Text)

        End If

    End Sub

    ''' <summary>
    ''' Writes option 0, 1 or 2 to company settings and a tag to session settings. For a period the
    ''' tag is the two date texts joined by " - ", for example "&lt;begin&gt; - &lt;end&gt;". Only
    ''' the text option also writes its value back; the dates appear only inside the tag.
    ''' </summary>
    Private Sub zFormClose()

        If rdoPayDate.Checked Then

            AppState.Company.WriteSetting("Recipient", "Worksheet Option", "0")
            AppState.Session.Co.SaveSetting("Recipient", "Worksheet Tag", "Pay Date: " & dtpPayDate.Text)

        ElseIf rdoPeriod.Checked Then

            AppState.Company.WriteSetting("Recipient", "Worksheet Option", "1")
            AppState.Session.Co.SaveSetting("Recipient", "Worksheet Tag", dtpBeginning.Text & " - " & dtpEnding.Text)

        Else

            AppState.Company.WriteSetting("Recipient", "Worksheet Option", "2")
            AppState.Company.WriteSetting("Recipient", "Worksheet Text", txtText.Text)
            AppState.Session.Co.SaveSetting("Recipient", "Worksheet Tag", txtText.Text)

        End If

    End Sub

    Private Sub Click_btnHelp(ByVal ai_Sender As Object, ByVal ai_e As System.EventArgs) _
            Handles btnHelp.Click

        Call zHelp()

    End Sub

    Private Sub RequestHelp(ByVal ai_Sender As Object, ByVal ai_HEA As System.Windows.Forms.HelpEventArgs) _
            Handles MyBase.HelpRequested

        ' Marking the event handled stops default help processing, so only the topic below is
        ' shown.
        ai_HEA.Handled = True

        Call zHelp()

    End Sub

    ''' <summary>
    ''' Shared by the Help button and the help key, so both open the same topic.
    ''' </summary>
    Private Sub zHelp()

        RenbeTix.Support.cGen.ShowHelpTopic(AppState.MainForm, "RcWorksheets")

    End Sub

End Class
End Namespace
