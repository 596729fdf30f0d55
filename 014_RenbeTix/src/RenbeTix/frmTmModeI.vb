Imports RenbeTix.TGeneral

Namespace RenbeTix
''' <summary>
''' Timesheet mode I, clock times / job by employee and date: mode H's entry (departments and job
''' codes, overtime options, navigation) with the hours worked out from a time in and a time out.
''' The times are read and the hours rounded with the Type-3 clock and round options that
''' frmTmType3_Setup saves for modes H and I.
''' </summary>
Public Class frmTmModeI
    Inherits frmTmModeH

    Friend WithEvents lblTimeIn As New System.Windows.Forms.Label
    Friend WithEvents txtTimeIn As New System.Windows.Forms.TextBox
    Friend WithEvents lblTimeOut As New System.Windows.Forms.Label
    Friend WithEvents txtTimeOut As New System.Windows.Forms.TextBox

    Private me_Clock As ppTmClockOption
    Private me_Round As ppTmRoundOption

    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New(ao_EmAL)

        me_Clock = CType(CInt(Reports.AppState.Company.GetSetting("Timesheet", "Type-3 Clock Option", CStr(ppTmClockOption.Hour12))), ppTmClockOption)
        me_Round = CType(CInt(Reports.AppState.Company.GetSetting("Timesheet", "Type-3 Round Option", CStr(ppTmRoundOption.TwoPlaces))), ppTmRoundOption)

        ' The time boxes take the free row right of the job codes; Hours shows the worked hours.
        lblTimeIn.FlatStyle = FlatStyle.System
        lblTimeIn.Location = New Point(296, 88)
        lblTimeIn.Size = New Size(44, 16)
        lblTimeIn.Text = "In:"
        txtTimeIn.Location = New Point(344, 84)
        txtTimeIn.Size = New Size(56, 20)
        txtTimeIn.TabIndex = txtHours.TabIndex
        lblTimeOut.FlatStyle = FlatStyle.System
        lblTimeOut.Location = New Point(404, 88)
        lblTimeOut.Size = New Size(32, 16)
        lblTimeOut.Text = "Out:"
        txtTimeOut.Location = New Point(440, 84)
        txtTimeOut.Size = New Size(56, 20)
        txtTimeOut.TabIndex = txtHours.TabIndex
        grp.Controls.AddRange(New Control() {lblTimeIn, txtTimeIn, lblTimeOut, txtTimeOut})
        txtTimeIn.BringToFront()
        txtTimeOut.BringToFront()
        txtHours.TabIndex += 1
    End Sub

    Private Sub frmTmModeI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = " Timesheet Mode " & TmModeAsString(ppTmMode.I_Mode)
    End Sub

    ''' <summary>
    ''' Once both times are valid, Hours is set to the time between them, rounded.
    ''' </summary>
    Private Sub Times_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTimeIn.Validating, txtTimeOut.Validating
        Dim lo_Box As TextBox = CType(sender, TextBox)

        If lo_Box.Text.Trim() = "" Then Exit Sub
        If Not TimeIsValid(lo_Box.Text.Trim(), me_Clock) Then
            MessageBox.Show("Enter a valid time.", "Invalid Time", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
            Exit Sub
        End If
        lo_Box.Text = FormatFromMinutes(TimeAsMinutes(lo_Box.Text.Trim(), me_Clock), me_Clock)

        If txtTimeIn.Text.Trim() <> "" AndAlso txtTimeOut.Text.Trim() <> "" Then
            txtHours.Text = Format(HoursFromTimes(TimeAsMinutes(txtTimeIn.Text, me_Clock), TimeAsMinutes(txtTimeOut.Text, me_Clock), me_Clock, me_Round), "0.00")
        End If
    End Sub

    Private Sub Times_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTimeIn.KeyPress, txtTimeOut.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            Support.cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' When an entry is added mode H clears Hours; the times are cleared with it.
    ''' </summary>
    Private Sub txtHours_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHours.TextChanged
        If txtHours.Text = "" Then
            txtTimeIn.Text = ""
            txtTimeOut.Text = ""
        End If
    End Sub

End Class
End Namespace
