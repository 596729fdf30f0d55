' Lets the user choose the current timesheet mode from a fixed list, keeps that choice as a
' company setting, and opens a setup dialog for the selected mode. On load the list is filled with
' labelled items whose Id values the handlers cast to and from TGeneral.ppTmMode, and the saved
' mode is then preselected. Changing the selection turns the Setup button on or off. OK writes the
' selected Id back under the same "Timesheet"/"Current Mode" key that load reads, and Setup passes
' the mode to one of four setup forms.
Namespace RenbeTix
Public Class frmTmMode

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmTmMode_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on every close, whether from OK or Cancel, since both call Close, so each close
        ' takes exactly one entry off AppState.FormStack.
        AppState.FormStack.Pop()
    End Sub

    Private Sub frmTmMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With lst
            ' Items are shown by their Display member rather than by ToString.
            .DisplayMember = "Display"

            ' The second argument is the Id that the other handlers cast to ppTmMode. The order of
            ' these calls sets the display order and decides which mode sits at index 0, the
            ' fallback used below. Ids step by ten except the last, which is 114.
            .Items.Add( _
             New cListItem( _
              TGeneral.TmModeAsString(TGeneral.ppTmMode.A_Mode), _
              10) _
            )
            .Items.Add( _
             New cListItem( _
              TGeneral.TmModeAsString(TGeneral.ppTmMode.B_Mode), _
              20) _
            )
            .Items.Add( _
             New cListItem( _
              TGeneral.TmModeAsString(TGeneral.ppTmMode.C_Mode), _
              30) _
            )
            .Items.Add( _
             New cListItem( _
              TGeneral.TmModeAsString(TGeneral.ppTmMode.DHourly_Mode), _
              40) _
            )
            .Items.Add( _
             New cListItem( _
              TGeneral.TmModeAsString(TGeneral.ppTmMode.E_Mode), _
              50) _
            )
            .Items.Add( _
             New cListItem( _
              TGeneral.TmModeAsString(TGeneral.ppTmMode.F_Mode), _
              60) _
            )
            .Items.Add( _
             New cListItem( _
              TGeneral.TmModeAsString(TGeneral.ppTmMode.GHourly_Mode), _
              70) _
            )
            .Items.Add( _
             New cListItem( _
              TGeneral.TmModeAsString(TGeneral.ppTmMode.H_Mode), _
              80) _
            )
            .Items.Add( _
             New cListItem( _
              TGeneral.TmModeAsString(TGeneral.ppTmMode.I_Mode), _
              90) _
            )
            .Items.Add( _
             New cListItem( _
              TGeneral.TmModeAsString(TGeneral.ppTmMode.JHourly_Mode), _
              100) _
            )
            .Items.Add( _
             New cListItem( _
              TGeneral.TmModeAsString(TGeneral.ppTmMode.KHourly_Mode), _
              110) _
            )
            .Items.Add( _
             New cListItem( _
              TGeneral.TmModeAsString(TGeneral.ppTmMode.L_Mode), _
              114) _
            )

            ' When nothing is stored, the default "10" matches the first item's Id.
            Dim ppCurMode As TGeneral.ppTmMode = _
             CType(CInt(AppState.Company.GetSetting("Timesheet", "Current Mode", CStr(10))), TGeneral.ppTmMode)
            Dim i As Int32
            ' A linear scan where the first item whose Id equals the saved mode wins. Setting
            ' SelectedIndex also raises lst_SelectedIndexChanged, which sets the Setup button's
            ' state.
            For i = 0 To .Items.Count - 1
                If CType(.Items(i), cListItem).Id = CType(ppCurMode, Int32) Then
                    .SelectedIndex = i
                    Exit For
                End If
            Next
            ' A stored value that matches no Id, such as 25, leaves nothing selected, so the first
            ' item is chosen instead.
            If .SelectedIndex = -1 Then .SelectedIndex = 0
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        With lst
            Dim ppTmMode As TGeneral.ppTmMode = CType(CType(.SelectedItem, cListItem).Id, TGeneral.ppTmMode)

            ' Stores the Id as integer text; for example, picking the last item saves "114", which
            ' the next load parses back with CInt.
            AppState.Company.SaveSetting("Timesheet", "Current Mode", CStr(CType(ppTmMode, Int32)))

            Close()
        End With
    End Sub

    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        With lst
            Dim ppTmMode As TGeneral.ppTmMode = CType(CType(.SelectedItem, cListItem).Id, TGeneral.ppTmMode)

            ' Modes are grouped by which setup form handles them. Each form gets the exact mode
            ' and is shown modally, so this handler waits until it closes. A mode in no group
            ' opens nothing.
            Select Case ppTmMode
                Case TGeneral.ppTmMode.A_Mode, _
                     TGeneral.ppTmMode.B_Mode, _
                     TGeneral.ppTmMode.C_Mode, _
                     TGeneral.ppTmMode.E_Mode, _
                     TGeneral.ppTmMode.F_Mode, _
                     TGeneral.ppTmMode.L_Mode
                    Dim tsID As frmTmType1_Setup = New frmTmType1_Setup(ppTmMode)
                    tsID.ShowDialog()

                Case TGeneral.ppTmMode.DHourly_Mode, _
                     TGeneral.ppTmMode.DPiece_Mode, _
                     TGeneral.ppTmMode.DSales_Mode, _
                     TGeneral.ppTmMode.DOther_Mode, _
                     TGeneral.ppTmMode.GHourly_Mode, _
                     TGeneral.ppTmMode.GPiece_Mode, _
                     TGeneral.ppTmMode.GSales_Mode, _
                     TGeneral.ppTmMode.GOther_Mode
                    Dim tsID As frmTmType2_Setup = New frmTmType2_Setup(ppTmMode)
                    tsID.ShowDialog()

                Case TGeneral.ppTmMode.H_Mode, _
                     TGeneral.ppTmMode.I_Mode
                    Dim tsID As frmTmType3_Setup = New frmTmType3_Setup(ppTmMode)
                    tsID.ShowDialog()

                Case TGeneral.ppTmMode.KHourly_Mode, _
                     TGeneral.ppTmMode.KPiece_Mode, _
                     TGeneral.ppTmMode.KSales_Mode, _
                     TGeneral.ppTmMode.KOther_Mode
                    Dim tsID As frmTmType4_Setup = New frmTmType4_Setup(ppTmMode)
                    tsID.ShowDialog()

            End Select
        End With

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmTmMode_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops it from also being passed up to a parent control, so
        ' help opens only once.
        hlpevent.Handled = True

        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' The Help button and F1 both reach this one topic, with the main form as the owner.
        Support.cGen.ShowHelpTopic(AppState.MainForm, "Tm_DataEntry")
    End Sub

    Private Sub lst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        With lst
            Dim ppTmMode As TGeneral.ppTmMode = CType(CType(.SelectedItem, cListItem).Id, TGeneral.ppTmMode)

            ' Only the modes listed here disable Setup; every other selection enables it again.
            Select Case ppTmMode
                Case TGeneral.ppTmMode.JHourly_Mode, _
                     TGeneral.ppTmMode.JPiece_Mode, _
                     TGeneral.ppTmMode.DSales_Mode, _
                     TGeneral.ppTmMode.JOther_Mode
                    btnSetup.Enabled = False

                Case Else
                    btnSetup.Enabled = True

            End Select
        End With

    End Sub

End Class
End Namespace
