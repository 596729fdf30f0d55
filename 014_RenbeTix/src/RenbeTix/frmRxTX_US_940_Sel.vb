' Selection form for three FUTA-related reports (the 940 form, the wage list and the exempt list),
' where each report button offers layout and run actions and the 940 button also offers setup,
' each building a fresh report object and handing control to it. Before a layout or run action the
' form pushes itself onto Session.FormStack, and its Closing handler pops one entry, keeping the
' shared stack balanced. Which buttons are usable is decided once, at load, from the user's
' permissions.
Imports Reports.AppState
Imports System.Windows.Forms

Namespace RenbeTix
Public Class frmRxTX_US_940_Sel

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Private Sub frmRxTX_US_940_Sel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each button is disabled on its own; the exempt-list permission governs both the exempt
        ' list and the wage list.
        If Permissions.Checked(Support.cEnum.UserPermission.Rp_Tx_US_940) = False Then
            Form940Button.LinksEnabled = False
        End If
        If Permissions.Checked(Support.cEnum.UserPermission.Rp_Tx_US_FUTAExemptList) = False Then
            rpbExemptList.LinksEnabled = False
            rpbWageList.LinksEnabled = False
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmRxTX_US_940_Sel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Every close pops one entry from the shared form stack, whichever path closed the form.
        Session.FormStack.Pop()
    End Sub

    Private Sub Form940Button_ClickLayout() Handles Form940Button.ClickLayout
        ' Push Current Form

        Session.FormStack.Push(Me)

        ' Clear All Report Properties

        Dim lrs As New Reports.Form940Report2

        lrs.ShowLayoutEditor(False)
    End Sub

    Private Sub Form940Button_ClickRun() Handles Form940Button.ClickRun
        ' Push Current Form

        Session.FormStack.Push(Me)

        ' Clear All Report Properties

        Dim lrs As New Reports.Form940Report2

        lrs.RecalculateReport()
    End Sub

    ''' <summary>
    ''' Unlike the layout and run handlers, setup does not push this form onto the stack.
    ''' </summary>
    Private Sub Form940Button_ClickSetup() Handles Form940Button.ClickSetup
        ' Clear All Report Properties

        Dim lrs As New Reports.Form940Report2

        lrs.ShowSetup()
    End Sub

    Private Sub rpbWageList_ClickLayout() Handles rpbWageList.ClickLayout
        ' Push Current Form

        Session.FormStack.Push(Me)

        ' Generate Report

        Dim lrs As New Reports.FutaWageListReport

        lrs.ShowLayoutEditor(False)
    End Sub

    Private Sub rpbWageList_ClickRun() Handles rpbWageList.ClickRun
        ' Push Current Form

        Session.FormStack.Push(Me)

        ' Clear All Report Properties

        Dim lrs As New Reports.FutaWageListReport

        lrs.RunWithPrompt()
    End Sub

    Private Sub rpbExemptList_ClickLayout() Handles rpbExemptList.ClickLayout
        ' Push Current Form

        Session.FormStack.Push(Me)

        ' Generate Report

        Dim lrs As New Reports.FutaExemptReport

        lrs.ShowLayoutEditor(False)

    End Sub

    Private Sub rpbExemptList_ClickRun() Handles rpbExemptList.ClickRun
        ' Push Current Form

        Session.FormStack.Push(Me)

        ' Clear All Report Properties

        Dim lrs As New Reports.FutaExemptReport

        ' RunReport prompts for dates when layout changes are permitted, and pops the form pushed
        ' above itself if that prompt is cancelled.
        lrs.RunReport()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmRxTX_US_940_Sel_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops default help processing, so only the topic below is
        ' shown.
        e.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' The Help button and the form's help request both end here and open the same topic.
        Support.cGen.ShowHelpTopic(MainForm, "RpTX_FUTA")
    End Sub

End Class
End Namespace
