' Lets the user pick employees and a header option, then builds, prints, posts or files a payroll
' worksheet for the picked employees. Load restores the chosen header option (pay date, period or
' free text) from company settings and fills the list through loadEmployeeList, which also runs
' again whenever the inactive checkbox changes. ControlState enables the four action buttons only
' while at least one employee is selected, and it is called after the list is filled, after each
' selection change and after a special selection finishes. Each action button first calls
' SaveSettings, and then passes the selected cListItem objects to a new Reports.PayrollWorksheet.
Imports System.Data.OleDb
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmEmWorksheetSel

    ''' <summary>
    ''' Declared WithEvents so that SelectionComplete is raised into this form, and replaced with a
    ''' new instance on each link click.
    ''' </summary>
    Private WithEvents mo_SpSelect As clsSpSelect

    Sub New()
        ' MdiParent is set after InitializeComponent so that the designer-built controls exist
        ' before the form is attached to the main window.
        MyBase.New()

        '   This call is required by the Windows Form Designer.
        InitializeComponent()

        '   Add any initialization after the InitializeComponent() call.
        MdiParent = Reports.AppState.MainForm

    End Sub

    ''' <summary>
    ''' Saves the current option before the form closes, then pops one entry off the application
    ''' form stack.
    ''' </summary>
    Private Sub frmEmWorksheetSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        SaveSettings()

        '   Remove this form from the form stack.
        Reports.AppState.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Rebuilds lst from the database, with one cListItem (formatted name, Id) per row, and
    ''' reselects the employee whose Id equals clsPMain.IdSelected if that employee appears in the
    ''' list.
    ''' </summary>
    Private Sub loadEmployeeList()
        Dim lo_Cmd As OleDbCommand
        Dim lo_Dr As OleDbDataReader
        Dim li_Id As Integer
        Dim ls_Display As String
        Dim li_Index As Integer

        '   Sort the list.
        Dim ls_Sql As String = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix "
        ls_Sql &= "FROM aEm "
        ' Status 1 is always included. With the checkbox unticked the query ends "WHERE Status = 1
        ' ORDER BY ListPosition"; with it ticked it ends "WHERE Status = 1 OR Status = 2 ORDER BY
        ' ListPosition".
        ls_Sql &= "WHERE Status = " & 1 & " "

        If chkInactive.Checked = True Then
            ls_Sql &= "OR Status = " & 2 & " "
        End If
        ls_Sql &= "ORDER BY ListPosition"

        '   Get all the employees by query.
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = Reports.AppState.Company.Connection
        lo_Cmd.CommandText = ls_Sql
        ' The reader opens before the Try, and the Finally closes it even if a row conversion
        ' throws partway through the list.
        lo_Dr = lo_Cmd.ExecuteReader()
        Try

            '   Start with a fresh list.
            lst.Items.Clear()
            ' The list shows each cListItem's Display member, while the Id stays with the item for
            ' the worksheet calls.
            lst.DisplayMember = "Display"

            While lo_Dr.Read()
                '   Get the values from the row.
                li_Id = CType(lo_Dr("Id"), Integer)
                ' Convert.ToString turns a DBNull middle name, prefix or suffix into an empty
                ' string, whereas CType on FirstName and LastName throws if either is null.
                ls_Display = cGen.FormatName _
                 (Reports.AppState.Company.NameFormat, CType(lo_Dr("FirstName"), String), _
                  Convert.ToString(lo_Dr("MiddleName")), CType(lo_Dr("LastName"), String), _
                  Convert.ToString(lo_Dr("Prefix")), Convert.ToString(lo_Dr("Suffix")))

                '   Add the new item.
                li_Index = lst.Items.Add(New cListItem(ls_Display, li_Id))

                '   If this is the last account selected, mark it as selected in the new list.
                If li_Id = clsPMain.IdSelected Then lst.SelectedIndex = li_Index
            End While
        Finally
            lo_Dr.Close()
        End Try

        '   Select the first row if none was selected from another window.
        If lst.SelectedIndex = -1 AndAlso lst.Items.Count > 0 Then _
         lst.SelectedIndex = 0

        ' Runs after the default selection so the button states match the final list. The Tag is
        ' set on every reload.
        ControlState()
        '   You'll need this when you need to make a list of employees.
        lst.Tag = cEnum.RpIdentifier.Em_Names

    End Sub

    ''' <summary>
    ''' Restores the saved options. When no date is saved, the given date literal is passed to
    ''' cGen.SavedDate as the fallback.
    ''' </summary>
    Private Sub frmEmWorksheetSel_Load _
        (ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '   Set up the control based on settings.
        dtpPayDate.Value = #1/1/1753#
        dtpBeginning.Value = cGen.SavedDate(Reports.AppState.Company.GetSetting _
         ("Payroll", "Begin Date", Format(#1/1/1753#, "MM/dd/yyyy")))
        dtpEnding.Value = cGen.SavedDate(Reports.AppState.Company.GetSetting _
         ("Payroll", "End Date", Format(#1/1/1753#, "MM/dd/yyyy")))

        txtText.Text = Reports.AppState.Company.GetSetting _
         ("Employee", "Worksheet Text", "")

        ' CInt throws on a non-numeric setting. 0 picks the pay date, 1 picks the period, and any
        ' other number, for example 2 or 5, picks free text.
        Dim li_Setting As Integer = CInt(Reports.AppState.Company.GetSetting _
         ("Employee", "Worksheet Option", "0"))
        If li_Setting = 0 Then
            rdoPayDate.Checked = True
        ElseIf li_Setting = 1 Then
            rdoPeriod.Checked = True
        Else
            rdoText.Checked = True
        End If

        '   Populate the employee list.
        loadEmployeeList()

    End Sub

    Private Sub btnClose_Click _
        (ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSetup_Click _
        (ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        ' Shown modally, so this form waits until the setup dialog closes.
        Dim lo_Form As New frmEmWorksheetSet
        lo_Form.ShowDialog()
    End Sub

    Private Sub btnLayout_Click _
        (ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLayout.Click
        ' Pushes this form onto the session form stack before the layout editor opens.
        Reports.AppState.Session.FormStack.Push(Me)
        Dim lo_Mc As New Reports.PayrollWorksheet
        lo_Mc.ShowLayoutEditor(False)
    End Sub

    Private Sub chkInactive_CheckedChanged _
        (ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        ' Re-querying clears the list, so the only earlier selection kept is the one matching
        ' clsPMain.IdSelected, or else the first item.
        loadEmployeeList()
    End Sub

    Private Sub lnkSelect_LinkClicked _
        (ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked
        ' // Return a valid employees selected using the special mode.
        Dim lo_Point As System.Drawing.Point
        lo_Point = New Point
        ' Offsets from the main window's corner; a main form at Left 50, Top 20 gives the point
        ' (350, 120).
        lo_Point.X = Reports.AppState.MainForm.Left + 300
        lo_Point.Y = Reports.AppState.MainForm.Top + 100
        ' Hands clsSpSelect the link, the list, the screen point and the selecting mode. When it
        ' finishes, it raises SelectionComplete, which is handled below.
        mo_SpSelect = New clsSpSelect _
         (lnkSelect, lst, lo_Point, cEnum.ProgramMode.Selecting)
    End Sub

    ''' <summary>
    ''' A selection made through clsSpSelect may change lst without this form's own handling, so the
    ''' button states are refreshed here.
    ''' </summary>
    Private Sub SelectionComplete() Handles mo_SpSelect.SelectionComplete
        ControlState()
    End Sub

    ''' <summary>
    ''' The four action buttons are enabled together only when at least one item is selected, so the
    ''' worksheet calls below never get an empty selection from a button click.
    ''' </summary>
    Private Sub ControlState()
        '   Disable controls in the list if there are no items.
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

    Private Sub lst_SelectedIndexChanged _
        (ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        ControlState()
    End Sub

    ''' <summary>
    ''' Collects the selected items in list order. SaveSettings runs first so the stored option and
    ''' tag match the form before the worksheet is filled. Display and File push this form onto the
    ''' session stack afterward; Print and Post do not.
    ''' </summary>
    Private Sub btnDisplay_Click _
        (ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
        '   Get the indices of each of the selected items.
        Dim lo_Ids As New List(Of cListItem)
        Dim lo_Item As cListItem

        SaveSettings()
        For Each lo_Item In lst.SelectedItems
            lo_Ids.Add(lo_Item)
        Next

        Dim lo_Mc As New Reports.PayrollWorksheet
        lo_Mc.FillWorksheet(lo_Ids)
        Reports.AppState.Session.FormStack.Push(Me)
    End Sub

    Private Sub btnPrint_Click _
        (ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        '   Get the indices of each of the selected items.
        Dim lo_Ids As New List(Of cListItem)
        Dim lo_Item As cListItem

        SaveSettings()
        For Each lo_Item In lst.SelectedItems
            lo_Ids.Add(lo_Item)
        Next

        Dim lo_Mc As New Reports.PayrollWorksheet
        ' Same collection as Display, but calls FillWorksheetOnly.
        lo_Mc.FillWorksheetOnly(lo_Ids)
    End Sub

    Private Sub btnPost_Click _
        (ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPost.Click
        '   Get the indices of each of the selected items.
        Dim lo_Ids As New List(Of cListItem)
        Dim lo_Item As cListItem

        SaveSettings()
        For Each lo_Item In lst.SelectedItems
            lo_Ids.Add(lo_Item)
        Next

        Dim lo_Mc As New Reports.PayrollWorksheet
        ' Same collection, but calls FillAndPost.
        lo_Mc.FillAndPost(lo_Ids)
    End Sub

    Private Sub btnFile_Click _
        (ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFile.Click
        '   Get the indices of each of the selected items.
        Dim lo_Ids As New List(Of cListItem)
        Dim lo_Item As cListItem

        SaveSettings()
        For Each lo_Item In lst.SelectedItems
            lo_Ids.Add(lo_Item)
        Next

        Dim lo_Mc As New Reports.PayrollWorksheet
        ' Same collection, but calls FillAndFile, followed by the same stack push as Display.
        lo_Mc.FillAndFile(lo_Ids)
        Reports.AppState.Session.FormStack.Push(Me)
    End Sub

    Private Sub rdoPayDate_CheckedChanged _
        (ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoPayDate.CheckedChanged
        ' Checking one radio button unchecks another, so both handlers fire and each option's
        ' inputs are enabled only while it is chosen.
        lblPayDate.Enabled = rdoPayDate.Checked
        dtpPayDate.Enabled = rdoPayDate.Checked
    End Sub

    Private Sub rdoPeriod_CheckedChanged _
        (ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoPeriod.CheckedChanged
        lblBeginning.Enabled = rdoPeriod.Checked
        dtpBeginning.Enabled = rdoPeriod.Checked
        lblEnding.Enabled = rdoPeriod.Checked
        dtpEnding.Enabled = rdoPeriod.Checked

    End Sub

    Private Sub rdoText_CheckedChanged _
        (ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoText.CheckedChanged
        lblText.Enabled = rdoText.Checked
        txtText.Enabled = rdoText.Checked
    End Sub

    ''' <summary>
    ''' Proper-cases the free text when the user's auto-capitals setting is on. This runs when focus
    ''' leaves the box, before SaveSettings reads it.
    ''' </summary>
    Private Sub txtText_Validating _
         (ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
         Handles txtText.Validating
        '   Change the text to proper case.
        If Reports.AppState.User.Setting_AutoCapitals Then _
         CType(sender, TextBox).Text = cGen.ProperNoun(CType(sender, TextBox).Text)

    End Sub

    ''' <summary>
    ''' Writes option code 0, 1 or 2 and a Worksheet Tag. The tag is "Pay Date: " plus the date
    ''' text, or the beginning text, " - " and the ending text, or the free text. Only the text
    ''' option also writes Worksheet Text, which Load reads back into txtText.
    ''' </summary>
    Private Sub SaveSettings()
        '   Save settings based on user input.
        If rdoPayDate.Checked = True Then
            Reports.AppState.Session.Co.SaveSetting _
             ("Employee", "Worksheet Option", "0")
            Reports.AppState.Session.Co.SaveSetting _
             ("Employee", "Worksheet Tag", _
              String.Concat("Pay Date: ", dtpPayDate.Text))
        ElseIf rdoPeriod.Checked = True Then
            Reports.AppState.Session.Co.SaveSetting _
             ("Employee", "Worksheet Option", "1")
            Reports.AppState.Session.Co.SaveSetting _
             ("Employee", "Worksheet Tag", _
              String.Concat(dtpBeginning.Text, " - ", dtpEnding.Text))
        Else
            Reports.AppState.Session.Co.SaveSetting _
             ("Employee", "Worksheet Option", "2")
            Reports.AppState.Session.Co.SaveSetting _
             ("Employee", "Worksheet Text", txtText.Text)
            Reports.AppState.Session.Co.SaveSetting _
             ("Employee", "Worksheet Tag", txtText.Text)
        End If

    End Sub

    Private Sub btnHelp_Click _
        (ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()
    End Sub

    Private Sub frmEmWorksheetSel_HelpRequested _
        (ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) _
        Handles MyBase.HelpRequested
        ' Marking the event handled stops the help request from going on to a parent control after
        ' the topic is shown.
        e.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Both the button and the help request open the same help topic over the main window.
    ''' </summary>
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "EmWorksheets")
    End Sub

End Class
End Namespace
