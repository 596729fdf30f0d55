' Lets the user choose the clock display and rounding rule for type-4 timesheets, kept as company
' settings in the "Timesheet" section. On load, both combo boxes are filled with display-text/id
' pairs and the saved ids are selected, defaulting to the 12-hour clock and two decimal places. OK
' writes back each selected id and closes, while Cancel closes without saving. The mode passed to
' the constructor only decides whether help is shown.
Namespace RenbeTix
Public Class frmTmType4_Setup
    Dim zTmMode As TGeneral.ppTmMode
    Public Sub New(ByVal ae_Mode As TGeneral.ppTmMode)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Kept so ShowHelp can check the mode later; nothing else on the form reads it.
        zTmMode = ae_Mode
        'Add any initialization after the InitializeComponent() call

    End Sub
    Private Sub frmTmType4_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        cboClockOption.Items.Clear()
        cboClockOption.DisplayMember = "Display"
        cboClockOption.Items.Add(New cListItem("12-Hour Clock", TGeneral.ppTmClockOption.k12Hour_Clock))
        cboClockOption.Items.Add(New cListItem("24-Hour Clock", TGeneral.ppTmClockOption.k24Hour_Clock))
        cboClockOption.Items.Add(New cListItem("Decimal 12-Hour Clock", TGeneral.ppTmClockOption.kDecimal12Hour_Clock))
        cboClockOption.Items.Add(New cListItem("Decimal 24-Hour Clock", TGeneral.ppTmClockOption.kDecimal24Hour_Clock))
        Dim ii As Integer
        ' The setting is stored as the enum's integer in text form, so the default is passed as a
        ' string and the result is turned back into an integer. If the stored id matches no item,
        ' the loop below selects nothing.
        Dim zClockOption As TGeneral.ppTmClockOption = CInt(AppState.Company.GetSetting("Timesheet", "Type-4 Clock Option", CStr(TGeneral.ppTmClockOption.k12Hour_Clock)))
        For ii = 0 To cboClockOption.Items.Count - 1
            ' Items are matched by Id rather than by position, so the saved choice is found even
            ' if the list order changes.
            If CType(cboClockOption.Items(ii), cListItem).Id = zClockOption Then
               cboClockOption.SelectedIndex = ii
               Exit For
            End If
        Next
        cboRoundOption.Items.Clear()
        cboRoundOption.DisplayMember = "Display"
        cboRoundOption.Items.Add(New cListItem("To two decimal places (0.01 hours)", TGeneral.ppTmRoundOption.k2DecimalPlaces))
        cboRoundOption.Items.Add(New cListItem("To the nearest tenth of an hour (0.1 hours)", TGeneral.ppTmRoundOption.k1DecimalPlace))
        cboRoundOption.Items.Add(New cListItem("To the nearest quarter hour (0.25 hours)", TGeneral.ppTmRoundOption.kNearestQtrHour))
        cboRoundOption.Items.Add(New cListItem("Up to the next quarter hour (0.25 hours)", TGeneral.ppTmRoundOption.kNextQtrHour))
        Dim zRoundOption As TGeneral.ppTmRoundOption = CInt(AppState.Company.GetSetting("Timesheet", "Type-4 Round Option", CStr(TGeneral.ppTmRoundOption.k2DecimalPlaces)))
        For ii = 0 To cboRoundOption.Items.Count - 1
            If CType(cboRoundOption.Items(ii), cListItem).Id = zRoundOption Then
               cboRoundOption.SelectedIndex = ii
               Exit For
            End If
        Next
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' SelectedItem stays Nothing when no saved id matched and the user picked nothing, and
        ' then the existing setting is left unchanged.
        If cboClockOption.SelectedItem IsNot Nothing Then
            Dim zClockOption As TGeneral.ppTmClockOption = _
                CType(cboClockOption.SelectedItem, cListItem).Id
            AppState.Company.SaveSetting("Timesheet", "Type-4 Clock Option", CStr(zClockOption))
        End If
        If cboRoundOption.SelectedItem IsNot Nothing Then
            Dim zRoundOption As TGeneral.ppTmRoundOption = _
                CType(cboRoundOption.SelectedItem, cListItem).Id
            AppState.Company.SaveSetting("Timesheet", "Type-4 Round Option", CStr(zRoundOption))
        End If
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub OnF1(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops it from being passed on for any other help handling
        ' after this topic opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        ' Help opens only for these four modes; any other mode value does nothing.
        Select Case zTmMode
            Case TGeneral.ppTmMode.KHourly_Mode, TGeneral.ppTmMode.KPiece_Mode, TGeneral.ppTmMode.KSales_Mode, TGeneral.ppTmMode.KOther_Mode
               Support.cGen.ShowHelpTopic(AppState.MainForm, "Tm_ModeK")
        End Select
    End Sub
End Class
End Namespace
