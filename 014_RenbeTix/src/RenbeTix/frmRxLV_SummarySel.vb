' Lists the active leave summary definitions from the company database and lets the user run, edit
' the layout of or set up the selected one. The Load handler fills the list box with cListItem
' entries built from each row. The OK, Layout and Setup handlers pass the selected item's IdAux to
' the report or setup form, then push this form onto the session FormStack. Closing the form pops
' that stack.
Imports System.ComponentModel
Imports System.Data.OleDb

Namespace RenbeTix
Public Class frmRxLV_SummarySel
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Pops one entry from the shared FormStack each time this form closes.
    ''' </summary>
    Private Sub frmVn_LY_Entry_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Global.Reports.AppState.Session.FormStack.Pop()
    End Sub
#End Region

    Private Sub frmRxLV_SummarySel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cmd As New OleDbCommand
        cmd.Connection = Global.Reports.AppState.Company.Connection
        ' Status and record type enum values are joined into the SQL as numbers. Only active rows
        ' that are not the hidden built-in records are listed, in ListPosition order.
        cmd.CommandText = "SELECT Id, Title FROM aCoLv" & _
            " WHERE Status = " & Status.Active & _
            " AND RecordType <> " & cEnum.CoLvType.aNumeric & _
            " ORDER BY ListPosition"
        ' The reader uses the shared company connection and is closed once every row has been
        ' read.
        Dim dta As OleDbDataReader = cmd.ExecuteReader
        Dim i As cListItem
        Dim s As String

        ' The list shows each item's Display property, so a row titled "Annual" appears as "Leave
        ' Summary Report - Annual".
        lst.DisplayMember = "Display"
        lst.Items.Clear()

        While dta.Read
            s = "Leave Summary Report - " & dta.Item("Title")
            ' The title is kept apart from the display text, and the row Id is passed last. The
            ' button handlers later read IdAux from the selected item.
            i = New cListItem(s, CStr(dta.Item("Title")), CInt(cEnum.RpIdentifier.LV_Summary), CInt(dta.Item("Id")))
            lst.Items.Add(i)
        End While
        dta.Close()

        ' The buttons all read the selected item, so the first row is selected, or with no rows
        ' the buttons are disabled.
        If lst.Items.Count > 0 Then
            lst.SelectedIndex = 0
        Else
            btnOK.Enabled = False
            btnLayout.Enabled = False
            btnSetup.Enabled = False
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' The selected item is assigned to a cListItem without an explicit cast. Load selects the
        ' first row, or disables this button when there are no rows.
        Dim lstItem As cListItem = lst.SelectedItem
        Dim i As New Global.Reports.LeaveSummaryReport(lstItem.IdAux)
        i.RunReport()
        Global.Reports.AppState.Session.FormStack.Push(Me)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayout.Click
        Dim lstItem As cListItem = lst.SelectedItem
        Dim i As New Global.Reports.LeaveSummaryReport(lstItem.IdAux)
        i.ShowLayoutEditor(False)
        Global.Reports.AppState.Session.FormStack.Push(Me)
    End Sub

    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        Dim lstItem As cListItem = lst.SelectedItem
        ' The setup form receives the definition Id and the full display text.
        Dim i As New frmRxLV_Summary_Setup(lstItem.IdAux, lstItem.Display)
        ' Opens inside the primary window as an MDI child and is not modal, so this handler
        ' returns straight away.
        i.MdiParent = Global.Reports.AppState.Session.fPrimary
        Global.Reports.AppState.Session.FormStack.Push(Me)
        i.Show()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmRxLV_SummarySel_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marks the F1 request as handled so it is not processed further, then opens the topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Opens the "RpLV_Summary" help topic for the main form.
        Support.cGen.ShowHelpTopic(Global.Reports.AppState.MainForm, "RpLV_Summary")
    End Sub

End Class
End Namespace
