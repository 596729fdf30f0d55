Imports System.Data.OleDb
Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' The employee selector of the employee reports (ReportPrinterBase.ShowEmSelector): lists the employees
''' and hands the ids of the selected ones to the report through ClickDisplay, ClickPrint and
''' ClickPost. It is a modeless MDI child; the report sets the properties before Show.
''' </summary>
Public Class frmRxEmSel

    Private WithEvents mo_SpSelect As clsSpSelect

    Public Event ClickDisplay(ByVal Ids As List(Of Integer))
    Public Event ClickPrint(ByVal Ids As List(Of Integer))
    Public Event ClickPost(ByVal Ids As List(Of Integer))

    Private me_Identifier As cEnum.RpIdentifier
    Private md_DateStart As Date
    Private md_DateEnd As Date

    Sub New()
        MyBase.New()

        '   This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Property Identifier() As cEnum.RpIdentifier
        Get
            Return me_Identifier
        End Get
        Set(ByVal value As cEnum.RpIdentifier)
            me_Identifier = value
        End Set
    End Property

    Public Property DateStart() As Date
        Get
            Return md_DateStart
        End Get
        Set(ByVal value As Date)
            md_DateStart = value
        End Set
    End Property

    Public Property DateEnd() As Date
        Get
            Return md_DateEnd
        End Get
        Set(ByVal value As Date)
            md_DateEnd = value
        End Set
    End Property

    ''' <summary>
    ''' Offers the check box that adds inactive employees to the list.
    ''' </summary>
    Public Property ShowInactive() As Boolean
        Get
            Return chkInactive.Visible
        End Get
        Set(ByVal value As Boolean)
            chkInactive.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Offers the check box that adds archived employees to the list.
    ''' </summary>
    Public Property ShowArchive() As Boolean
        Get
            Return chkArchive.Visible
        End Get
        Set(ByVal value As Boolean)
            chkArchive.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Offers Print and Post beside Display.
    ''' </summary>
    Public Property ShowPrintPost() As Boolean
        Get
            Return btnPrint.Visible
        End Get
        Set(ByVal value As Boolean)
            btnPrint.Visible = value
            btnPost.Visible = value
        End Set
    End Property

    Private Sub frmRxEmSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A report without a period leaves both dates unset, and the period line stays empty.
        If md_DateStart <> Date.MinValue Then
            lblPeriod.Text = Format(md_DateStart, Reports.AppState.Company.DateFormat) & " - " & Format(md_DateEnd, Reports.AppState.Company.DateFormat)
        End If
        LoadList()
    End Sub

    ''' <summary>
    ''' Every close shows the form the report selection left on the form stack.
    ''' </summary>
    Private Sub frmRxEmSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Reports.AppState.FormStack.Pop()
    End Sub

    Private Sub LoadList()
        Dim lo_Cmd As OleDbCommand
        Dim lo_Dr As OleDbDataReader
        Dim ls_Display As String

        '   Active employees always; inactive and archived ones when their box is checked.
        Dim ls_Sql As String = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix FROM aEm WHERE Status = ?"
        If chkInactive.Checked Then ls_Sql &= " OR Status = ?"
        If chkArchive.Checked Then ls_Sql &= " OR Status = ?"
        ls_Sql &= " ORDER BY ListPosition"

        lo_Cmd = New OleDbCommand(ls_Sql, Reports.AppState.Company.Connection)
        lo_Cmd.Parameters.AddWithValue("@Active", CInt(cEnum.Status.Active))
        If chkInactive.Checked Then lo_Cmd.Parameters.AddWithValue("@Inactive", CInt(cEnum.Status.Inactive))
        If chkArchive.Checked Then lo_Cmd.Parameters.AddWithValue("@Archive", CInt(cEnum.Status.Archive))
        lo_Dr = lo_Cmd.ExecuteReader()

        lst.Items.Clear()
        lst.DisplayMember = "Display"
        While lo_Dr.Read()
            ls_Display = cGen.FormatName _
             (Reports.AppState.Company.NameFormat, CType(lo_Dr("FirstName"), String), _
              CType(lo_Dr("MiddleName"), String), CType(lo_Dr("LastName"), String), _
              CType(lo_Dr("Prefix"), String), CType(lo_Dr("Suffix"), String))
            lst.Items.Add(New cListItem(ls_Display, CType(lo_Dr("Id"), Integer)))
        End While
        lo_Dr.Close()

        If lst.Items.Count > 0 Then lst.SelectedIndex = 0
        lst.Tag = cEnum.RpIdentifier.Em_Names
        ControlState()
    End Sub

    Private Sub ControlState()
        btnDisplay.Enabled = lst.SelectedItems.Count > 0
        btnPrint.Enabled = lst.SelectedItems.Count > 0
        btnPost.Enabled = lst.SelectedItems.Count > 0
        txtTotal.Text = CStr(lst.Items.Count)
        txtSelected.Text = CStr(lst.SelectedItems.Count)
    End Sub

    Private Function SelectedIds() As List(Of Integer)
        Dim lo_Ids As New List(Of Integer)
        ' Ids are passed in list order, which follows ListPosition.
        For Each lo_Item As cListItem In lst.SelectedItems
            lo_Ids.Add(lo_Item.Id)
        Next
        If me_Identifier <> cEnum.RpIdentifier.rpPayroll Then Return lo_Ids
        '   The Payroll Details report reads the ids of the selected employees' paid pay records in the period, as its date path picks them (ListPosition order).
        Return PayIds("SELECT aPy.Id, aPy.IdEm FROM aEm LEFT JOIN aPy ON aEm.Id = aPy.IdEm WHERE PayDate BETWEEN ? AND ? AND aPy.Status = ? ORDER BY ListPosition", md_DateStart, md_DateEnd, cEnum.PayStatusType.Paid, lo_Ids)
    End Function

    ''' <summary>
    ''' The ids (first column) of as_Sql's rows in the period with the status, whose person (second column) is one of ao_People.
    ''' </summary>
    Friend Shared Function PayIds(ByVal as_Sql As String, ByVal ad_Start As Date, ByVal ad_End As Date, ByVal ai_Status As Integer, ByVal ao_People As List(Of Integer)) As List(Of Integer)
        Dim lo_Cmd As New OleDbCommand(as_Sql, Reports.AppState.Company.Connection)
        lo_Cmd.Parameters.Add("?", OleDbType.Date).Value = ad_Start
        lo_Cmd.Parameters.Add("?", OleDbType.Date).Value = ad_End
        lo_Cmd.Parameters.AddWithValue("@Status", ai_Status)
        Dim lo_Dr As OleDbDataReader = lo_Cmd.ExecuteReader()
        Dim lo_PayIds As New List(Of Integer)
        While lo_Dr.Read()
            If ao_People.Contains(CInt(lo_Dr(1))) Then lo_PayIds.Add(CInt(lo_Dr(0)))
        End While
        lo_Dr.Close()
        Return lo_PayIds
    End Function

    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged, chkArchive.CheckedChanged
        LoadList()
    End Sub

    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        ControlState()
    End Sub

    Private Sub lnkSelect_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked
        Dim lo_Point As New Point
        lo_Point.X = Reports.AppState.MainForm.Left + 300
        lo_Point.Y = Reports.AppState.MainForm.Top + 100
        mo_SpSelect = New clsSpSelect(lnkSelect, lst, lo_Point, cEnum.ProgramMode.Selecting)
    End Sub

    Private Sub SelectionComplete() Handles mo_SpSelect.SelectionComplete
        ControlState()
    End Sub

    Private Sub btnDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
        Dim lo_Ids As List(Of Integer) = SelectedIds()
        ' The selector goes on the form stack before the report shows its window, so closing the
        ' display brings the selector back.
        Reports.AppState.FormStack.Push(Me)
        RaiseEvent ClickDisplay(lo_Ids)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        RaiseEvent ClickPrint(SelectedIds())
    End Sub

    Private Sub btnPost_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPost.Click
        RaiseEvent ClickPost(SelectedIds())
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmRxEmSel_HelpRequested(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help processing after our topic is shown.
        e.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpEmSelect")
    End Sub

End Class
End Namespace
