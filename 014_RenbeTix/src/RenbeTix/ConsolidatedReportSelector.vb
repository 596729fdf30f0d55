' Lets the user run, lay out or set up consolidated payroll reports: two federal forms through
' report-panel links, and per-state reports through a list built when the form loads. The Load
' handler reads state abbreviations from the company connection, asks clsRpTX_State which report
' identifiers each state has, and adds one list item per recognized identifier, with blank
' separator items between states. The OK, Layout and Setup buttons then read the selected item's
' Id and Key and build the matching report class for that state. Run handlers and the federal
' Layout handlers push this form onto the session form stack first; Setup handlers and the state
' Layout handler do not.
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Partial Public Class ConsolidatedReportSelector

    Private Sub rpbCON_Form941_ClickLayout() Handles rpbCON_Form941.ClickLayout

        AppState.Session.FormStack.Push(Me)
        ' The federal Layout and Setup links build Form941Report2, while the Run link builds
        ' Form941Report.
        Dim myLayout As New Form941Report2
        myLayout.ShowLayoutEditor(False)

    End Sub

    Private Sub rpbCON_Form941_ClickSetup() Handles rpbCON_Form941.ClickSetup

        Dim mySetup As New Form941Report2
        mySetup.ShowSetup()

    End Sub

    Private Sub rpbCON_Form941_ClickRun() Handles rpbCON_Form941.ClickRun

        AppState.Session.FormStack.Push(Me)
        Dim myRun As New Form941Report
        myRun.RunReport()

    End Sub

    Private Sub rpbCON_Form940_ClickLayout() Handles rpbCON_Form940.ClickLayout

        AppState.Session.FormStack.Push(Me)
        ' As with Form 941, the Layout and Setup links use Form940Report2 and the Run link uses
        ' Form940Report.
        Dim myLayout As New Form940Report2
        myLayout.ShowLayoutEditor(False)

    End Sub

    Private Sub rpbCON_Form940_ClickSetup() Handles rpbCON_Form940.ClickSetup

        Dim mySetup As New Form940Report2
        mySetup.ShowSetup()

    End Sub

    Private Sub rpbCON_Form940_ClickRun() Handles rpbCON_Form940.ClickRun

        AppState.Session.FormStack.Push(Me)
        Dim myRun As New Form940Report
        myRun.RunReport()

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub ConsolidatedReportSelector_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Without payroll permission the two federal report buttons lose their links and the
        ' state tab buttons are disabled.
        If Not AppState.Permissions.Checked(cEnum.UserPermission.Payroll) Then
            rpbCON_Form940.LinksEnabled = False
            rpbCON_Form941.LinksEnabled = False
            btnOK.Enabled = False
            btnLayout.Enabled = False
            btnSetup.Enabled = False
        End If


        ' ExecuteReader is called without opening the connection, so AppState.Company.Connection
        ' must already be open.
        Dim oCmd As New OleDb.OleDbCommand
        Dim oRd As OleDb.OleDbDataReader

        oCmd.Connection = AppState.Company.Connection
        oCmd.CommandText = "SELECT Abbreviation FROM aCoState ORDER BY Abbreviation"
        oRd = oCmd.ExecuteReader

        StateList.Items.Clear()
        ' Each list entry is a cListItem, so the list shows its Display property as the entry's
        ' text.
        StateList.DisplayMember = "Display"

        Dim I As Integer
        Dim oRxTxIDs() As cEnum.RpIdentifier
        Dim oRxID As cEnum.RpIdentifier
        Dim strText As String
        ' Starts False, so the first state with reports gets no separator and every later such
        ' state is preceded by one.
        Dim bAddBlank As Boolean

        Do While oRd.Read
            Dim strAbb As String = CStr(oRd.Item("Abbreviation"))

            ' Nothing means the state has no reports here; it is skipped entirely, with no
            ' separator and no items.
            oRxTxIDs = clsRpTX_State.GetReportIdentifiers(strAbb)

            If Not IsNothing(oRxTxIDs) Then

                ' Separators carry key "**" and Id 0; the Id 0 is what the selection check after
                ' the loop looks for.
                If bAddBlank Then StateList.Items.Add(New cListItem(" ", "**", 0))
                bAddBlank = True

                For I = 0 To oRxTxIDs.GetUpperBound(0)
                    oRxID = oRxTxIDs(I)

                    ' Only these three identifiers are listed, each stored under its consolidated
                    ' counterpart; any other identifier the state returns is ignored.
                    Select Case oRxID
                        Case cEnum.RpIdentifier.RP_TX_StateUnemployment

                            ' The title comes from the consolidated identifier plus the state
                            ' abbreviation, with " (Generic)" appended.
                            strText = ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.RP_CON_StateUnemployment, 0, strAbb) & " (Generic)"
                            StateList.Items.Add(New cListItem(strText, strAbb, True, cEnum.RpIdentifier.RP_CON_StateUnemployment))

                        Case cEnum.RpIdentifier.RP_TX_StateWageList

                            strText = ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.RP_CON_StateWageList, 0, strAbb) & " (Generic)"
                            StateList.Items.Add(New cListItem(strText, strAbb, True, cEnum.RpIdentifier.RP_CON_StateWageList))

                        Case cEnum.RpIdentifier.RP_TX_StateWithholding

                            strText = ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.RP_CON_StateWithholding, 0, strAbb) & " (Generic)"
                            StateList.Items.Add(New cListItem(strText, strAbb, True, cEnum.RpIdentifier.RP_CON_StateWithholding))

                    End Select
                Next
            End If

        Loop
        oRd.Close()

        ' For states A with two reports and B with one, the list is A1, A2, separator, B1, and
        ' index 0 is selected; selection moves to index 1 only if item 0 has Id 0 and a second
        ' item exists.
        If StateList.Items.Count > 0 Then
            StateList.SelectedIndex = 0
            If CType(StateList.SelectedItem, cListItem).Id = 0 AndAlso StateList.Items.Count > 1 Then
                StateList.SelectedIndex = 1
            End If
        Else
            ' With an empty list the state buttons are disabled, so their handlers never read
            ' SelectedItem when nothing is there.
            btnOK.Enabled = False
            btnLayout.Enabled = False
            btnSetup.Enabled = False
        End If


    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim myItem As cListItem
        Dim myRpID As cEnum.RpIdentifier
        Dim myKey As String

        myItem = StateList.SelectedItem
        myRpID = myItem.Id
        myKey = myItem.Key

        ' The push happens before the Select, whatever the selected identifier is.
        AppState.Session.FormStack.Push(Me)
        ' A separator's Id 0 matches no Case, so nothing is run.
        Select Case myRpID
            Case cEnum.RpIdentifier.RP_CON_StateUnemployment
                ' The item's Key is the state abbreviation, which picks the state for the report.
                Dim myRun As New StateUnemploymentReport(myKey)
                myRun.RunReport()

            Case cEnum.RpIdentifier.RP_CON_StateWageList
                Dim myRun As New StateWageListReport(myKey)
                myRun.RunReport()

            Case cEnum.RpIdentifier.RP_CON_StateWithholding
                Dim myRun As New StateWithholdingReport(myKey)
                myRun.RunReport()
        End Select

    End Sub

    Private Sub btnLayout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLayout.Click

        Dim myItem As cListItem = CType(StateList.SelectedItem, cListItem)
        Dim myRpID As cEnum.RpIdentifier = myItem.Id
        Dim myKey As String = myItem.Key

        ' Layout builds different classes than Run: TaxStateOne for unemployment,
        ' UnemploymentWageListReport for the wage list and StateWithholdingReport2 for
        ' withholding.
        Select Case myRpID
            Case cEnum.RpIdentifier.RP_CON_StateUnemployment
                Dim myLayout As New TaxStateOne(myKey)
                myLayout.ShowLayoutEditor(False)

            Case cEnum.RpIdentifier.RP_CON_StateWageList
                Dim myLayout As New UnemploymentWageListReport(myKey)
                myLayout.ShowLayoutEditor(False)

            Case cEnum.RpIdentifier.RP_CON_StateWithholding
                Dim myLayout As New StateWithholdingReport2(myKey)
                myLayout.ShowLayoutEditor(False)

        End Select

    End Sub

    Private Sub btnSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetup.Click

        Dim myItem As cListItem
        Dim myRpID As cEnum.RpIdentifier
        Dim myKey As String

        myItem = StateList.SelectedItem
        myRpID = myItem.Id
        myKey = myItem.Key

        ' Setup builds the same classes as Layout, so the two stay consistent for each report
        ' type.
        Select Case myRpID
            Case cEnum.RpIdentifier.RP_CON_StateUnemployment
                Dim mySetup As New TaxStateOne(myKey)
                mySetup.ShowSetup()

            Case cEnum.RpIdentifier.RP_CON_StateWageList
                Dim mySetup As New UnemploymentWageListReport(myKey)
                mySetup.ShowSetup()

            Case cEnum.RpIdentifier.RP_CON_StateWithholding
                Dim mySetup As New StateWithholdingReport2(myKey)
                mySetup.ShowSetup()

        End Select

    End Sub

    Private Sub btnHelp_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub ConsolidatedReportSelector_HelpRequested( _
        ByVal sender As System.Object, _
        ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
        Handles Me.HelpRequested

        ' Marking the request handled keeps F1 from being processed further once the topic is
        ' shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Both the Help button and F1 end here, opening topic "RpCON" over the main form.
        cGen.ShowHelpTopic(AppState.MainForm, "RpCON")
    End Sub

End Class
End Namespace
