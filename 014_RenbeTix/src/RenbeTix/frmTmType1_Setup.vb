' Lets the user edit the company's Type-1 timesheet settings: the overtime option, the pay items
' used as regular and overtime pay under each option, the cutoff hours, the clock format, the
' rounding rule and the number of days displayed. The constructor stores the mode and, from it,
' shows or hides the clock and days groups and sizes the form. Load fills every combo box and then
' selects the saved values, which it reads through Company.GetSetting with defaults. The radio
' handler enables only the chosen option's controls, OK writes every value back through
' SaveSetting, and the help handlers choose a topic by the stored mode.
Imports System.Data.OleDb
Imports RenbeTix.Support


Namespace RenbeTix
Public Class frmTmType1_Setup

    ''' <summary>
    ''' Lays out the form for the given mode. Modes without a Case here (such as D, G and H) leave
    ''' the designer's visibility and height unchanged.
    ''' </summary>
    Public Sub New(ByVal ae_Mode As TGeneral.ppTmMode)
        MyBase.New()

        InitializeComponent()

        ' Kept in a field because Load reads it for the window title and ShowHelp reads it to
        ' choose a topic.
        imae_MODE = ae_Mode

        Select Case imae_MODE
            'Visible Groups
            'A grpOT
            'B,C grpOT, grpClock
            'D
            'E          grpDays
            'F,L  	 grpClock, grpDays
            'G
            'H
            Case TGeneral.ppTmMode.A_Mode
                grpClock.Visible = False
                grpDays.Visible = False

                ' Ends the form 60 pixels below the last visible group, so hidden groups further
                ' down are cut off. For example, grpOT.Top = 12 and grpOT.Height = 200 give Height
                ' = 272.
                Height = grpOT.Top + grpOT.Height + 60
            Case TGeneral.ppTmMode.B_Mode, TGeneral.ppTmMode.C_Mode
                grpClock.Visible = True
                grpDays.Visible = False

                Height = grpClock.Top + grpClock.Height + 60
            Case TGeneral.ppTmMode.E_Mode
                grpClock.Visible = False
                ' Moves the days group into the clock group's slot so no empty gap is left where
                ' the hidden clock group sits. The height below is then measured from the moved
                ' position.
                grpDays.Location = grpClock.Location
                grpDays.Visible = True

                Height = grpDays.Top + grpDays.Height + 60
            Case TGeneral.ppTmMode.F_Mode, TGeneral.ppTmMode.L_Mode
                grpClock.Visible = True
                grpDays.Visible = True

                ' For F and L only grpDays' bottom edge sets the form height.
                Height = grpDays.Top + grpDays.Height + 60
        End Select
    End Sub

    ''' <summary>
    ''' Set once by the constructor and only read after that.
    ''' </summary>
    Private imae_MODE As TGeneral.ppTmMode

    ''' <summary>
    ''' Fills the combo boxes first and then restores the saved selections. The selection loops
    ''' search Items by Id, so they only work after the boxes are filled.
    ''' </summary>
    Private Sub frmTmType1_Setup_Load(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim X As Integer
        Dim i_AnchorId As Integer
        Dim ic_Cmd As OleDbCommand
        Dim ir_DR As OleDbDataReader
        Dim i_ClockOption As TGeneral.ppTmClockOption
        Dim i_RoundOption As TGeneral.ppTmRoundOption
        Dim i As Integer
        Dim i_Parameter As Integer
        Dim ici_Item As cListItem

        Text = " Timesheet Setup: Mode " & TGeneral.TmModeAsString(imae_MODE)

        ic_Cmd = New OleDbCommand
        ic_Cmd.Connection = Reports.AppState.Company.Connection

        With ic_Cmd
            ' Picks the pay items whose Calculation is 1, 7 or 8. ListPosition fixes the item
            ' order in all seven overtime combo boxes, and it also decides which item becomes the
            ' fallback at index 0.
            .CommandText = "SELECT Id, Title FROM aCoInc WHERE Calculation = " & CStr(1) & _
                " OR Calculation = " & CStr(7) & _
                " OR Calculation = " & CStr(8) & _
                " ORDER BY ListPosition"
            ' The reader stays open while the loop runs and is closed as soon as the rows are
            ' copied.
            ir_DR = ic_Cmd.ExecuteReader
        End With
        cboOTNone.Items.Clear()
        ' Each combo box shows the member of cListItem named Display.
        cboOTNone.DisplayMember = "Display"

        cboOTPayroll_Rg.Items.Clear()
        cboOTPayroll_Rg.DisplayMember = "Display"
        cboOTPayroll_Ot.Items.Clear()
        cboOTPayroll_Ot.DisplayMember = "Display"

        cboOTDaily_Rg.Items.Clear()
        cboOTDaily_Rg.DisplayMember = "Display"
        cboOTDaily_Ot.Items.Clear()
        cboOTDaily_Ot.DisplayMember = "Display"

        cboOTBoth_Rg.Items.Clear()
        cboOTBoth_Rg.DisplayMember = "Display"
        cboOTBoth_Ot.Items.Clear()
        cboOTBoth_Ot.DisplayMember = "Display"

        Do While ir_DR.Read
            ' The same cListItem instance goes into all seven lists. Its Id is the aCoInc Id that
            ' the selection loops match and that OK saves.
            ici_Item = New cListItem(CStr(ir_DR("Title")), CInt(ir_DR("Id")))

            cboOTNone.Items.Add(ici_Item)
            cboOTPayroll_Rg.Items.Add(ici_Item)
            cboOTPayroll_Ot.Items.Add(ici_Item)
            cboOTDaily_Rg.Items.Add(ici_Item)
            cboOTDaily_Ot.Items.Add(ici_Item)
            cboOTBoth_Rg.Items.Add(ici_Item)
            cboOTBoth_Ot.Items.Add(ici_Item)
        Loop
        ir_DR.Close()


        'Retrieve Settings
        'OT Option
        X = CInt(Reports.AppState.Company.GetSetting("Timesheet", "Type-1 Overtime Option", CStr(0)))
        ' Values 0 to 3 select one radio, and checking it raises CheckedChanged, which enables the
        ' matching controls. For any other value this code checks no radio, and OK's Else branch
        ' would then save Both.
        Select Case X
            Case 0
                rdoOTNone.Checked = True
            Case 1
                rdoOTPayroll.Checked = True
            Case 2
                rdoOTDaily.Checked = True
            Case 3
                rdoOTBoth.Checked = True
        End Select

        'OTNone
        i_AnchorId = clsCoInc.GetIdByAnchor(cEnum.IncAnchor.Regular)
        ' The saved Id is used if present; otherwise the Regular anchor Id is used.
        i_Parameter = CInt(Reports.AppState.Company.GetSetting("Timesheet", "Type-1 OTNone Regular", CStr(i_AnchorId)))
        ' Linear search that stops at the first item whose Id matches.
        For i = 0 To cboOTNone.Items.Count - 1
            If CType(cboOTNone.Items(i), cListItem).Id = i_Parameter Then
                cboOTNone.SelectedIndex = i
                Exit For
            End If
        Next
        ' If the saved Id is no longer among the listed items, the first item is selected instead.
        ' An empty list leaves SelectedIndex at -1.
        If cboOTNone.Items.Count > 0 AndAlso cboOTNone.SelectedIndex = -1 Then
            cboOTNone.SelectedIndex = 0
        End If

        'OTPayroll
        txtOTPayroll.Text = Reports.AppState.Company.GetSetting("Timesheet", "Type-1 OTPayroll CutPayroll", "40")

        ' Uses the same Regular anchor default as OTNone.
        i_Parameter = CInt(Reports.AppState.Company.GetSetting("Timesheet", "Type-1 OTPayroll Regular", CStr(i_AnchorId)))
        For i = 0 To cboOTPayroll_Rg.Items.Count - 1
            If CType(cboOTPayroll_Rg.Items(i), cListItem).Id = i_Parameter Then
                cboOTPayroll_Rg.SelectedIndex = i
                Exit For
            End If
        Next
        If cboOTPayroll_Rg.Items.Count > 0 AndAlso cboOTPayroll_Rg.SelectedIndex = -1 Then
            cboOTPayroll_Rg.SelectedIndex = 0
        End If

        'OTDaily
        txtOTDaily.Text = Reports.AppState.Company.GetSetting("Timesheet", "Type-1 OTDaily CutDaily", "8")

        i_Parameter = CInt(Reports.AppState.Company.GetSetting("Timesheet", "Type-1 OTDaily Regular", CStr(i_AnchorId)))
        For i = 0 To cboOTDaily_Rg.Items.Count - 1
            If CType(cboOTDaily_Rg.Items(i), cListItem).Id = i_Parameter Then
                cboOTDaily_Rg.SelectedIndex = i
                Exit For
            End If
        Next
        If cboOTDaily_Rg.Items.Count > 0 AndAlso cboOTDaily_Rg.SelectedIndex = -1 Then
            cboOTDaily_Rg.SelectedIndex = 0
        End If

        'OTBoth
        txtOTBoth_Daily.Text = Reports.AppState.Company.GetSetting("Timesheet", "Type-1 OTBoth CutDaily", "8")
        txtOTBoth_Payroll.Text = Reports.AppState.Company.GetSetting("Timesheet", "Type-1 OTBoth CutPayroll", "40")

        i_Parameter = CInt(Reports.AppState.Company.GetSetting("Timesheet", "Type-1 OTBoth Regular", CStr(i_AnchorId)))
        For i = 0 To cboOTBoth_Rg.Items.Count - 1
            If CType(cboOTBoth_Rg.Items(i), cListItem).Id = i_Parameter Then
                cboOTBoth_Rg.SelectedIndex = i
                Exit For
            End If
        Next
        If cboOTBoth_Rg.Items.Count > 0 AndAlso cboOTBoth_Rg.SelectedIndex = -1 Then
            cboOTBoth_Rg.SelectedIndex = 0
        End If

        'Overtimes
        i_AnchorId = clsCoInc.GetIdByAnchor(cEnum.IncAnchor.Overtime)

        ' Each of the three overtime combo boxes falls back to the Overtime anchor Id and then, as
        ' above, to index 0.
        i_Parameter = CInt(Reports.AppState.Company.GetSetting("Timesheet", "Type-1 OTPayroll Overtime", CStr(i_AnchorId)))
        For i = 0 To cboOTPayroll_Ot.Items.Count - 1
            If CType(cboOTPayroll_Ot.Items(i), cListItem).Id = i_Parameter Then
                cboOTPayroll_Ot.SelectedIndex = i
                Exit For
            End If
        Next
        If cboOTPayroll_Ot.Items.Count > 0 AndAlso cboOTPayroll_Ot.SelectedIndex = -1 Then
            cboOTPayroll_Ot.SelectedIndex = 0
        End If

        i_Parameter = CInt(Reports.AppState.Company.GetSetting("Timesheet", "Type-1 OTDaily Overtime", CStr(i_AnchorId)))
        For i = 0 To cboOTDaily_Ot.Items.Count - 1
            If CType(cboOTDaily_Ot.Items(i), cListItem).Id = i_Parameter Then
                cboOTDaily_Ot.SelectedIndex = i
                Exit For
            End If
        Next
        If cboOTDaily_Ot.Items.Count > 0 AndAlso cboOTDaily_Ot.SelectedIndex = -1 Then
            cboOTDaily_Ot.SelectedIndex = 0
        End If

        i_Parameter = CInt(Reports.AppState.Company.GetSetting("Timesheet", "Type-1 OTBoth Overtime", CStr(i_AnchorId)))
        For i = 0 To cboOTBoth_Ot.Items.Count - 1
            If CType(cboOTBoth_Ot.Items(i), cListItem).Id = i_Parameter Then
                cboOTBoth_Ot.SelectedIndex = i
                Exit For
            End If
        Next
        If cboOTBoth_Ot.Items.Count > 0 AndAlso cboOTBoth_Ot.SelectedIndex = -1 Then
            cboOTBoth_Ot.SelectedIndex = 0
        End If

        ' Fixed list with Ids 1 to 4. OK saves the selected Id, so these Ids must match what
        ' ppTmClockOption expects.
        cboClockOption.Items.Clear()
        cboClockOption.DisplayMember = "Display"
        cboClockOption.Items.Add(New cListItem("12-Hour Clock", 1))
        cboClockOption.Items.Add(New cListItem("24-Hour Clock", 2))
        cboClockOption.Items.Add(New cListItem("Decimal 12-Hour Clock", 3))
        cboClockOption.Items.Add(New cListItem("Decimal 24-Hour Clock", 4))

        ' The saved number is cast to the enum and back to Integer for the comparison. For
        ' example, "3" selects "Decimal 12-Hour Clock" at index 2. This list has no fallback to
        ' index 0, so a value outside 1 to 4 leaves nothing selected.
        i_ClockOption = CType(CInt(Reports.AppState.Company.GetSetting("Timesheet", "Type-1 Clock Option", CStr(1))), TGeneral.ppTmClockOption)
        For i = 0 To cboClockOption.Items.Count - 1
            If CType(cboClockOption.Items(i), cListItem).Id = CInt(i_ClockOption) Then
                cboClockOption.SelectedIndex = i
                Exit For
            End If
        Next

        cboRoundOption.Items.Clear()
        cboRoundOption.DisplayMember = "Display"
        ' Fixed rounding choices with Ids 1 to 4, restored the same way as the clock option.
        cboRoundOption.Items.Add(New cListItem("To two decimal places (0.01 hours)", 1))
        cboRoundOption.Items.Add(New cListItem("To the nearest tenth of an hour (0.1 hours)", 2))
        cboRoundOption.Items.Add(New cListItem("To the nearest quarter hour (0.25 hours)", 3))
        cboRoundOption.Items.Add(New cListItem("Up to the next quarter hour (0.25 hours)", 4))

        i_RoundOption = CType(CInt(Reports.AppState.Company.GetSetting("Timesheet", "Type-1 Round Option", CStr(1))), TGeneral.ppTmRoundOption)
        For i = 0 To cboRoundOption.Items.Count - 1
            If CType(cboRoundOption.Items(i), cListItem).Id = CInt(i_RoundOption) Then
                cboRoundOption.SelectedIndex = i
                Exit For
            End If
        Next

        ' Defaults to 5 days. The saved value must lie between nud's Minimum and Maximum, because
        ' NumericUpDown.Value throws ArgumentOutOfRangeException otherwise.
        nud.Value = CInt(Reports.AppState.Company.GetSetting("Timesheet", "Type-1 Days Displayed", "5"))

    End Sub ' Load

    ''' <summary>
    ''' One handler serves all four radios. It reads every radio's state instead of Sender, so the
    ''' two events raised by a switch (one radio unchecked, another checked) both end in the same
    ''' state. Each branch enables exactly one option's controls and disables all the others.
    ''' </summary>
    Private Sub optOTNone_CheckedChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles rdoOTNone.CheckedChanged, rdoOTPayroll.CheckedChanged, rdoOTDaily.CheckedChanged, rdoOTBoth.CheckedChanged

        If rdoOTNone.Checked Then
            lblOTNone.Enabled = True
            cboOTNone.Enabled = True

            lblOTPayroll_1.Enabled = False
            txtOTPayroll.Enabled = False
            lblOTPayroll_2.Enabled = False
            cboOTPayroll_Rg.Enabled = False
            lblOTPayroll_3.Enabled = False
            cboOTPayroll_Ot.Enabled = False

            lblOTDaily_1.Enabled = False
            txtOTDaily.Enabled = False
            lblOTDaily_2.Enabled = False
            cboOTDaily_Rg.Enabled = False
            lblOTDaily_3.Enabled = False
            cboOTDaily_Ot.Enabled = False

            lblOTBoth_1.Enabled = False
            cboOTBoth_Rg.Enabled = False
            lblOTBoth_2.Enabled = False
            txtOTBoth_Daily.Enabled = False
            lblOTBoth_3.Enabled = False
            txtOTBoth_Payroll.Enabled = False
            lblOTBoth_4.Enabled = False
            lblOTBoth_5.Enabled = False
            cboOTBoth_Ot.Enabled = False
        ElseIf rdoOTPayroll.Checked Then
            lblOTNone.Enabled = False
            cboOTNone.Enabled = False

            lblOTPayroll_1.Enabled = True
            txtOTPayroll.Enabled = True
            lblOTPayroll_2.Enabled = True
            cboOTPayroll_Rg.Enabled = True
            lblOTPayroll_3.Enabled = True
            cboOTPayroll_Ot.Enabled = True

            lblOTDaily_1.Enabled = False
            txtOTDaily.Enabled = False
            lblOTDaily_2.Enabled = False
            cboOTDaily_Rg.Enabled = False
            lblOTDaily_3.Enabled = False
            cboOTDaily_Ot.Enabled = False

            lblOTBoth_1.Enabled = False
            cboOTBoth_Rg.Enabled = False
            lblOTBoth_2.Enabled = False
            txtOTBoth_Daily.Enabled = False
            lblOTBoth_3.Enabled = False
            txtOTBoth_Payroll.Enabled = False
            lblOTBoth_4.Enabled = False
            lblOTBoth_5.Enabled = False
            cboOTBoth_Ot.Enabled = False
        ElseIf rdoOTDaily.Checked Then
            lblOTNone.Enabled = False
            cboOTNone.Enabled = False

            lblOTPayroll_1.Enabled = False
            txtOTPayroll.Enabled = False
            lblOTPayroll_2.Enabled = False
            cboOTPayroll_Rg.Enabled = False
            lblOTPayroll_3.Enabled = False
            cboOTPayroll_Ot.Enabled = False

            lblOTDaily_1.Enabled = True
            txtOTDaily.Enabled = True
            lblOTDaily_2.Enabled = True
            cboOTDaily_Rg.Enabled = True
            lblOTDaily_3.Enabled = True
            cboOTDaily_Ot.Enabled = True

            lblOTBoth_1.Enabled = False
            cboOTBoth_Rg.Enabled = False
            lblOTBoth_2.Enabled = False
            txtOTBoth_Daily.Enabled = False
            lblOTBoth_3.Enabled = False
            txtOTBoth_Payroll.Enabled = False
            lblOTBoth_4.Enabled = False
            lblOTBoth_5.Enabled = False
            cboOTBoth_Ot.Enabled = False
        Else
            lblOTNone.Enabled = False
            cboOTNone.Enabled = False

            lblOTPayroll_1.Enabled = False
            txtOTPayroll.Enabled = False
            lblOTPayroll_2.Enabled = False
            cboOTPayroll_Rg.Enabled = False
            lblOTPayroll_3.Enabled = False
            cboOTPayroll_Ot.Enabled = False

            lblOTDaily_1.Enabled = False
            txtOTDaily.Enabled = False
            lblOTDaily_2.Enabled = False
            cboOTDaily_Rg.Enabled = False
            lblOTDaily_3.Enabled = False
            cboOTDaily_Ot.Enabled = False

            lblOTBoth_1.Enabled = True
            cboOTBoth_Rg.Enabled = True
            lblOTBoth_2.Enabled = True
            txtOTBoth_Daily.Enabled = True
            lblOTBoth_3.Enabled = True
            txtOTBoth_Payroll.Enabled = True
            lblOTBoth_4.Enabled = True
            lblOTBoth_5.Enabled = True
            cboOTBoth_Ot.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Saves the values of every option group, not just the chosen one, so the settings of options
    ''' that are not chosen are still written.
    ''' </summary>
    Private Sub btnOK_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim i_ClockOption As TGeneral.ppTmClockOption
        Dim i_RoundOption As TGeneral.ppTmRoundOption

        Dim ie_OTOption As TGeneral.ppTmOTOption
        Dim l_Parameter As Integer


        'Save
        If rdoOTNone.Checked Then
            ie_OTOption = TGeneral.ppTmOTOption.None
        ElseIf rdoOTPayroll.Checked Then
            ie_OTOption = TGeneral.ppTmOTOption.Payroll
        ElseIf rdoOTDaily.Checked Then
            ie_OTOption = TGeneral.ppTmOTOption.Daily
        Else
            ie_OTOption = TGeneral.ppTmOTOption.Both
        End If
        Reports.AppState.Company.SaveSetting("Timesheet", "Type-1 Overtime Option", CStr(CInt(ie_OTOption)))

        ' Reads the cListItem Id of the selected item, which is an aCoInc Id from the Load query.
        l_Parameter = CType(cboOTNone.SelectedItem, cListItem).Id
        Reports.AppState.Company.SaveSetting("Timesheet", "Type-1 OTNone Regular", CStr(l_Parameter))

        ' Saves the cutoff text exactly as typed, and Load puts it back into the text box
        ' unchanged.
        Reports.AppState.Company.SaveSetting("TimeSheet", "Type-1 OTPayroll CutPayroll", txtOTPayroll.Text)

        l_Parameter = CType(cboOTPayroll_Rg.SelectedItem, cListItem).Id
        Reports.AppState.Company.SaveSetting("Timesheet", "Type-1 OTPayroll Regular", CStr(l_Parameter))

        l_Parameter = CType(cboOTPayroll_Ot.SelectedItem, cListItem).Id
        Reports.AppState.Company.SaveSetting("Timesheet", "Type-1 OTPayroll Overtime", CStr(l_Parameter))

        Reports.AppState.Company.SaveSetting("TimeSheet", "Type-1 OTDaily CutDaily", txtOTDaily.Text)

        l_Parameter = CType(cboOTDaily_Rg.SelectedItem, cListItem).Id
        Reports.AppState.Company.SaveSetting("Timesheet", "Type-1 OTDaily Regular", CStr(l_Parameter))

        l_Parameter = CType(cboOTDaily_Ot.SelectedItem, cListItem).Id
        Reports.AppState.Company.SaveSetting("Timesheet", "Type-1 OTDaily Overtime", CStr(l_Parameter))

        ' The daily and payroll cutoffs for Both are saved under separate keys, matching the two
        ' GetSetting calls in Load.
        Reports.AppState.Company.SaveSetting("TimeSheet", "Type-1 OTBoth CutDaily", txtOTBoth_Daily.Text)
        Reports.AppState.Company.SaveSetting("TimeSheet", "Type-1 OTBoth CutPayroll", txtOTBoth_Payroll.Text)

        l_Parameter = CType(cboOTBoth_Rg.SelectedItem, cListItem).Id
        Reports.AppState.Company.SaveSetting("Timesheet", "Type-1 OTBoth Regular", CStr(l_Parameter))

        l_Parameter = CType(cboOTBoth_Ot.SelectedItem, cListItem).Id
        Reports.AppState.Company.SaveSetting("Timesheet", "Type-1 OTBoth Overtime", CStr(l_Parameter))

        ' Casts the Id to the enum and back to Integer, so the stored number is the same 1 to 4 Id
        ' that Load matches against.
        i_ClockOption = CType(CType(cboClockOption.SelectedItem, cListItem).Id, TGeneral.ppTmClockOption)
        Reports.AppState.Company.SaveSetting("Timesheet", "Type-1 Clock Option", CStr(CInt(i_ClockOption)))

        i_RoundOption = CType(CType(cboRoundOption.SelectedItem, cListItem).Id, TGeneral.ppTmRoundOption)
        Reports.AppState.Company.SaveSetting("Timesheet", "Type-1 Round Option", CStr(CInt(i_RoundOption)))

        ' Saves the Decimal value as text, which Load reads back with CInt.
        Reports.AppState.Company.SaveSetting("Timesheet", "Type-1 Days Displayed", CStr(nud.Value))

        ' Closes only after every setting above has been written.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without calling SaveSetting, so edits made on the form are not stored.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnHelp_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Handles F1. Setting Handled stops the request from being passed on, and the same topic as
    ''' the Help button is shown.
    ''' </summary>
    Private Sub frmTmType1_Setup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Chooses the help topic from the mode stored by the constructor. Modes without a Case here
    ''' show no help.
    ''' </summary>
    Private Sub ShowHelp()

        Select Case imae_MODE
            Case TGeneral.ppTmMode.A_Mode
                cGen.ShowHelpTopic(Reports.AppState.MainForm, "Tm_ModeA")
            Case TGeneral.ppTmMode.B_Mode
                cGen.ShowHelpTopic(Reports.AppState.MainForm, "Tm_ModeB")
            Case TGeneral.ppTmMode.C_Mode
                cGen.ShowHelpTopic(Reports.AppState.MainForm, "Tm_ModeC")
            Case TGeneral.ppTmMode.E_Mode
                cGen.ShowHelpTopic(Reports.AppState.MainForm, "Tm_ModeE")
            Case TGeneral.ppTmMode.F_Mode
                cGen.ShowHelpTopic(Reports.AppState.MainForm, "Tm_ModeF")
            Case TGeneral.ppTmMode.L_Mode
                cGen.ShowHelpTopic(Reports.AppState.MainForm, "Tm_ModeL")
        End Select

    End Sub


End Class
End Namespace
