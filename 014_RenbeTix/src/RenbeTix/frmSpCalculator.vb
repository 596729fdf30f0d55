Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Public Class frmSpCalculator

#Region " Enumerated Types "

    ''' <summary>
    ''' Clock types take h:mm or hmm entries, while decimal types take fractional hours. Settings
    ''' are saved by label, not by enum number.
    ''' </summary>
    Public Enum enClockType
        Twelve
        TwentyFour
        DecimalTwelve
        DecimalTwentyFour
    End Enum

    Private Enum enCalcType
        None
        Divide
        Multiply
        Subtract
        Add
    End Enum

#End Region

#Region " Structured Types "

    ''' <summary>
    ''' Holds the start and stop entries of one grid row.
    ''' </summary>
    Private Class TimeRange
        Public Property StartTime As New TimeField
        Public Property StopTime As New TimeField

        Public Function GetDuration(ByVal enClockType As enClockType) As Decimal
            ' If either end fails validation, this returns 0, so an incomplete row adds nothing to
            ' the total.
            If StartTime.IsValid(enClockType) = False Or StopTime.IsValid(enClockType) = False Then Exit Function

            Dim decStartTime As Decimal = StartTime.ToHours(enClockType)
            Dim decStopTime As Decimal = StopTime.ToHours(enClockType)

            ' A stop earlier than the start is taken to cross one clock cycle: 720 minutes for
            ' 12-hour formats, 1440 for 24-hour ones. For example, 11:00 to 1:00 on a 12-hour
            ' clock gives 60 + 720 - 660 = 120 minutes. Equal times give zero, not a full cycle.
            If decStopTime < decStartTime Then
                Select Case enClockType
                    Case enClockType.Twelve, enClockType.DecimalTwelve
                        decStopTime += 720

                    Case enClockType.TwentyFour, enClockType.DecimalTwentyFour
                        decStopTime += 1440
                End Select
            End If

            ' Minutes become hours rounded half away from zero to two places, so 100 minutes is
            ' 1.6666... and becomes 1.67.
            Return Trunc((decStopTime - decStartTime) / 60, 1)
        End Function

        ''' <summary>
        ''' Mode 1 rounds to 0.01, mode 2 to the nearest 0.05, and mode 3 to a whole number. Mode 4
        ''' truncates to 0.01 and mode 5 truncates to a whole number. Negative values shift the
        ''' other way, so rounding goes away from zero. Any other mode returns 0.
        ''' </summary>
        Private Function Trunc(ByVal decTruncValue As Decimal, ByVal intMode As Integer) As Decimal
            If decTruncValue < 0 Then
                Select Case intMode
                    Case 1
                        Return Fix((CDbl(decTruncValue) - 0.005) * 100) / 100
                    Case 2
                        Return Fix((CDbl(decTruncValue) - 0.025) * 20) / 20
                    Case 3
                        Return Fix(CDbl(decTruncValue) - 0.5)
                    Case 4
                        Return Fix(decTruncValue * 100) / 100
                    Case 5
                        Return Fix(decTruncValue)
                End Select
            Else
                Select Case intMode
                    Case 1
                        Return Fix((CDbl(decTruncValue) + 0.005) * 100) / 100
                    Case 2
                        Return Fix((CDbl(decTruncValue) + 0.025) * 20) / 20
                    Case 3
                        Return Fix(CDbl(decTruncValue) + 0.5)
                    Case 4
                        Return Fix(decTruncValue * 100) / 100
                    Case 5
                        Return Fix(decTruncValue)
                End Select
            End If
        End Function
    End Class

    ''' <summary>
    ''' Holds the raw text of one time, which IsValid rewrites into normalised form.
    ''' </summary>
    Private Class TimeField
        Public Property TimeValue As String

        Public Function IsValid(ByVal enClockType As enClockType) As Boolean
            If TimeValue Is Nothing Then Exit Function
            ' Text that is neither numeric nor has a colon after its first character is rejected
            ' before any conversion.
            If IsNumeric(TimeValue) = False And TimeValue.IndexOf(":") <= 0 Then Exit Function

            With Me
                Dim decValue As Decimal
                Dim intTemp As Short

                Select Case enClockType
                    Case enClockType.Twelve
                        ' IsValid rewrites TimeValue as well as checking it. "9" is padded to
                        ' "900", and the first colon is dropped, so "9:30" is stored as "930".
                        ' ToHours and the Format call in Add_Row depend on this form.
                        If .TimeValue.Length <= 2 Then .TimeValue += "00"
                        .TimeValue = Replace(.TimeValue, ":", "", 1, 1)
                        intTemp = Strings.Right(.TimeValue, 2)
                        If intTemp < 0 Or intTemp > 59 Then Exit Function
                        intTemp = Strings.Left(.TimeValue, .TimeValue.Length - 2)
                        If intTemp < 1 Or intTemp > 12 Then Exit Function
                        intTemp = .TimeValue.IndexOf(".")
                        If intTemp > 0 Then
                            If .TimeValue.Length >= 4 Then
                                .TimeValue = Replace(.TimeValue, ".", ":", 1, 1)
                            Else
                                Exit Function
                            End If
                        End If

                    Case enClockType.TwentyFour
                        ' This is the same rewrite as the 12-hour case, but hours may run from 0
                        ' to 23.
                        If .TimeValue.Length <= 2 Then .TimeValue += "00"
                        .TimeValue = Replace(.TimeValue, ":", "", 1, 1)
                        intTemp = Strings.Right(.TimeValue, 2)
                        If intTemp < 0 Or intTemp > 59 Then Exit Function
                        intTemp = Strings.Left(.TimeValue, .TimeValue.Length - 2)
                        If intTemp < 0 Or intTemp > 23 Then Exit Function
                        intTemp = .TimeValue.IndexOf(".")
                        If intTemp > 0 Then
                            If .TimeValue.Length >= 4 Then
                                .TimeValue = Replace(.TimeValue, ".", ":", 1, 1)
                            Else
                                Exit Function
                            End If
                        End If

                    ' Decimal 12-hour times run from 1 up to but not including 13, so 12.75 is
                    ' valid and 0.5 is not.
                    Case enClockType.DecimalTwelve
                        decValue = CDec(.TimeValue)
                        If decValue < 1 Or decValue >= 13 Then Exit Function

                    Case enClockType.DecimalTwentyFour
                        decValue = CDec(.TimeValue)
                        If decValue < 0 Or decValue >= 24 Then Exit Function
                End Select

                Return True
            End With
        End Function

        Public Function ToHours(ByVal enClockType As enClockType) As Decimal
            With Me
                .TimeValue = Trim(.TimeValue)

                Select Case enClockType
                    Case enClockType.Twelve, enClockType.TwentyFour
                        If .TimeValue.Length <= 2 Then .TimeValue += "00"
                        ' TimeValue must already be in the colon-free form that IsValid leaves.
                        ' The last two digits are minutes and the rest are hours, so "930" gives
                        ' 30 + 9 * 60 = 570. Despite the name, the result is in minutes.
                        Return CDec(Strings.Right(.TimeValue, 2)) + (CDec(Strings.Left(.TimeValue, .TimeValue.Length - 2)) * 60)

                    Case enClockType.DecimalTwelve, enClockType.DecimalTwentyFour
                        ' Decimal formats hold fractional hours, so 9.5 is 570 minutes.
                        Return CDec(.TimeValue) * 60

                End Select
            End With
        End Function
    End Class

#End Region

#Region " Variable Declarations "

    ''' <summary>
    ''' Holds the operation waiting for its right operand, or None when nothing is pending.
    ''' </summary>
    Private enuCalcType As enCalcType
    Private enuClockType As enClockType
    Private blnResetGridOnNextKey As Boolean
    Private decOldValue As Decimal
    ''' <summary>
    ''' Holds one TimeRange per grid row. Set_ClockType and Clear leave exactly one empty entry.
    ''' </summary>
    Private arlTimeList As New ArrayList
    Private decNumberValue As Decimal
    Private decRegularHours As Decimal
    Private decOvertimeHours As Decimal
    Private blnAutoOvertime As Boolean
    Private strOvertimeStart As String
    Private Const FormatDigit As String = "#0.00"
    Private Const FormatTime As String = "#0:00"

#End Region

#Region " Properties "

    Public ReadOnly Property Value As Decimal
        Get
            Return decNumberValue
        End Get
    End Property

    Public ReadOnly Property Regular As Decimal
        Get
            Return decRegularHours
        End Get
    End Property

    Public ReadOnly Property Overtime As Decimal
        Get
            Return decOvertimeHours
        End Get
    End Property

    Public ReadOnly Property AutoOvertime As Boolean
        Get
            Return blnAutoOvertime
        End Get
    End Property

    ''' <summary>
    ''' True while the time tab is selected.
    ''' </summary>
    Public ReadOnly Property TimeMode As Boolean
        Get
            If tbs.SelectedIndex = 0 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

#End Region

#Region " Constructors "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend Sub New(ByVal enmKeyAction As cEnum.KeyAction)
        MyBase.New()
        InitializeComponent()

        ' HourlyFunction opens the time tab, and every other action opens the number tab.
        Select Case enmKeyAction
            Case cEnum.KeyAction.HourlyFunction
                tbs.SelectedIndex = 0
                grd.Focus()

            Case Else
                tbs.SelectedIndex = 1
                cGen.SendTab()
        End Select
    End Sub

#End Region

#Region " Event Handlers "

#Region " Form Events "

    Private Sub frmSpCalculator_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor
        grd.RowsVisible = 9
        grd.Column(0).Width = grd.Width * 0.2976190476190476
        grd.Column(0).Alignment = ContentAlignment.MiddleLeft
        grd.Column(0).Text = "Start"
        grd.Column(1).Width = grd.Width * 0.2976190476190476
        grd.Column(1).Alignment = ContentAlignment.MiddleLeft
        grd.Column(1).Text = "Stop"
        grd.Column(2).Width = grd.Width * 0.2976190476190476
        grd.Column(2).Alignment = ContentAlignment.MiddleLeft
        grd.Column(2).Text = "Hours"
        grd.ColumnCalc()
        tbs.TabIndex = 0

        ' These labels must match those written in btnApply_Click. Any other value falls through
        ' to 24 Decimal.
        Select Case CStr(AppState.Company.GetSetting("Time Calculator", "Format Option", "12 Hour"))
            Case "12 Hour"
                enuClockType = enClockType.Twelve

            Case "24 Hour"
                enuClockType = enClockType.TwentyFour

            Case "12 Decimal"
                enuClockType = enClockType.DecimalTwelve

            Case Else
                enuClockType = enClockType.DecimalTwentyFour
        End Select
        blnAutoOvertime = AppState.Company.GetSetting("Time Calculator", "Overtime Option", "0")
        strOvertimeStart = AppState.Company.GetSetting("Time Calculator", "Overtime Start", "40")
        ' This must run before Add_Row so the list holds its initial empty range.
        Set_ClockType()
        Add_Row()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub tbs_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tbs.SelectedIndexChanged
        Select Case tbs.SelectedIndex
            'time calculator tab
            Case 0
                btnConfigure.Visible = True

                'number calculator tab
            Case 1
                txtNumber.Focus()
                txtNumber.SelectionStart = Len(txtNumber.Text)
                txtNumber.SelectionLength = 0
                btnConfigure.Visible = False
        End Select
    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnApply.Click
        If tbs.SelectedIndex = 0 Then
            ' On the time tab, Value is the regular hours figure, which is the full total when
            ' automatic overtime is off.
            decNumberValue = CDec(txtRgHours.Text)
            decRegularHours = CDec(txtRgHours.Text)
            decOvertimeHours = CDec(txtOtHours.Text)
        Else
            decNumberValue = CDec(txtNumber.Text)
        End If

        Dim strTemp As String
        Select Case enuClockType
            Case enClockType.Twelve
                strTemp = "12 Hour"
            Case enClockType.TwentyFour
                strTemp = "24 Hour"
            Case enClockType.DecimalTwelve
                strTemp = "12 Decimal"
            Case Else
                strTemp = "24 Decimal"
        End Select

        AppState.Company.SaveSetting("Time Calculator", "Format Option", strTemp)
        ' CStr writes "True" or "False", which Load converts back to Boolean. The default of "0"
        ' means off.
        AppState.Company.SaveSetting("Time Calculator", "Overtime Option", CStr(blnAutoOvertime))
        AppState.Company.SaveSetting("Time Calculator", "Overtime Start", strOvertimeStart)
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReset.Click
        If tbs.SelectedIndex = 0 Then
            'time calculator
            arlTimeList.Clear()
            arlTimeList.Add(New TimeRange)
            grd.Clear()
            grd.SetTop()
            Add_Row()
            grd.Focus()
        Else
            'number calculator
            Number_Calculator("27")
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region " Time Calculator Events "

    Private Sub grd_EditComplete(ByVal intRow As Integer, ByVal intColumn As Integer) Handles grd.EditComplete
        Dim blnError As Boolean
        ' The grid row index is also the index into arlTimeList.
        Dim tpTemp As TimeRange = arlTimeList.Item(intRow)

        If grd.Row(intRow).Cell(intColumn).Text = Nothing Then Exit Sub

        Select Case intColumn
            Case 0
                ' Whole-hour entries such as "9:00" are stored as "9", which IsValid pads back to
                ' "900" in clock formats.
                tpTemp.StartTime.TimeValue = grd.Row(intRow).Cell(intColumn).Text.Replace(":00", "")
                If tpTemp.StartTime.IsValid(enuClockType) = False Then blnError = True

            Case 1
                tpTemp.StopTime.TimeValue = grd.Row(intRow).Cell(intColumn).Text.Replace(":00", "")
                If tpTemp.StopTime.IsValid(enuClockType) = False Then blnError = True
        End Select
        If blnError Then
            grd.Row(intRow).Cell(intColumn).ForeColor = Drawing.Color.Red
        Else
            grd.Row(intRow).Cell(intColumn).ForeColor = Drawing.Color.Black
        End If
        ' Finishing the stop time on the last row appends an empty range, so there is always a
        ' blank row for the next entry.
        If intColumn = 1 And intRow = arlTimeList.Count - 1 Then
            arlTimeList.Add(New TimeRange)
        End If

        Add_Row()
    End Sub

    Private Sub btnConfigure_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConfigure.Click
        Dim dlg As New frmSpCalculator_Setup

        Select Case enuClockType
            Case enClockType.Twelve
                dlg.rdo12Hour.Checked = True

            Case enClockType.TwentyFour
                dlg.rdo24Hour.Checked = True

            Case enClockType.DecimalTwelve
                dlg.rdo12Decimal.Checked = True

            Case Else
                dlg.rdo24Decimal.Checked = True
        End Select

        dlg.chkOvertime.Checked = blnAutoOvertime
        dlg.txtOvertime.Text = strOvertimeStart

        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then

            If dlg.rdo12Hour.Checked Then
                enuClockType = enClockType.Twelve

            ElseIf dlg.rdo24Hour.Checked Then
                enuClockType = enClockType.TwentyFour

            ElseIf dlg.rdo12Decimal.Checked Then
                enuClockType = enClockType.DecimalTwelve

            ElseIf dlg.rdo24Decimal.Checked Then
                enuClockType = enClockType.DecimalTwentyFour
            End If
            blnAutoOvertime = dlg.chkOvertime.Checked
            strOvertimeStart = dlg.txtOvertime.Text
            Set_ClockType()
            Add_Row()
            grd.Focus()
        End If
    End Sub

    Private Sub Set_ClockType()
        If blnAutoOvertime Then
            lblRgHours.Text = "Regular Hours: "
        Else
            lblRgHours.Text = "Total Hours: "
        End If

        lblOtHours.Visible = blnAutoOvertime
        txtOtHours.Visible = blnAutoOvertime

        ' Stored times are read according to the clock type, so changing it discards every entered
        ' range and leaves one empty row.
        arlTimeList.Clear()
        arlTimeList.Add(New TimeRange)
    End Sub

    Private Sub Add_Row()
        Dim tpTemp As TimeRange
        Dim blnError As Boolean
        Dim decTotalHours, decHours As Decimal

        Dim strFormat As String
        If enuClockType = enClockType.Twelve Or enuClockType = enClockType.TwentyFour Then
            strFormat = FormatTime
        Else
            strFormat = "#0.00"
        End If

        arlTimeList.TrimToSize()
        ' The grid is rebuilt from arlTimeList on every call, one row per range.
        grd.Rows = arlTimeList.Count

        Dim intCount As Integer = 0
        For Each tpTemp In arlTimeList
            If tpTemp.StartTime.IsValid(enuClockType) Then
                ' "#0:00" puts a colon before the last two digits, so "930" shows as 9:30.
                grd.Row(intCount).Cell(0).Text = Format(CDec(tpTemp.StartTime.TimeValue), strFormat)
            Else
                grd.Row(intCount).Cell(0).Text = tpTemp.StartTime.TimeValue
                blnError = True
            End If
            grd.Row(intCount).Cell(0).EditStatus = cEnum.EditStatus.Normal

            If tpTemp.StopTime.IsValid(enuClockType) Then
                grd.Row(intCount).Cell(1).Text = Format(CDec(tpTemp.StopTime.TimeValue), strFormat)
            Else
                grd.Row(intCount).Cell(1).Text = tpTemp.StopTime.TimeValue
                blnError = True
            End If
            grd.Row(intCount).Cell(1).EditStatus = cEnum.EditStatus.Normal

            decHours = tpTemp.GetDuration(enuClockType)

            ' Invalid rows still add their duration, but GetDuration returns 0 for them, so the
            ' total is unchanged.
            decTotalHours += decHours
            If blnError = True Then
                grd.Row(intCount).Cell(2).Text = ""
            Else
                grd.Row(intCount).Cell(2).Text = Format(decHours, FormatDigit)
            End If
            grd.Row(intCount).Cell(2).EditStatus = cEnum.EditStatus.Disabled
            intCount += 1
            ' This is reset per row so that one bad row does not blank the hours of the rows after
            ' it.
            blnError = False
        Next
        grd.Refresh()

        ' strOvertimeStart is unvalidated text from the setup dialog. If CDec rejects it, the
        ' plain total is shown as regular hours and overtime stays "0".
        Try
            txtOtHours.Text = "0"
            If blnAutoOvertime Then
                ' Past the threshold, regular hours are capped at it and the rest is overtime.
                ' With a threshold of 40 and a total of 45.5, regular is 40.00 and overtime is
                ' 5.50.
                If decTotalHours > CDec(strOvertimeStart) Then
                    txtOtHours.Text = Format(decTotalHours - CDec(strOvertimeStart), FormatDigit)
                    txtRgHours.Text = Format(CDec(strOvertimeStart), FormatDigit)
                Else
                    txtRgHours.Text = Format(decTotalHours, FormatDigit)
                End If
            Else
                txtRgHours.Text = Format(decTotalHours, FormatDigit)
            End If
        Catch ex As Exception
            txtRgHours.Text = Format(decTotalHours, FormatDigit)
        End Try
    End Sub

#End Region

#Region " Number Calculator Events "

    Private Sub btn_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnEquals.Click, btnMultiply.Click, btnDivide.Click, btnSubtract.Click, _
            btnAdd.Click, btnClear.Click, btnNegative.Click, btn9.Click, btn8.Click, _
            btn6.Click, btn5.Click, btn4.Click, btnDot.Click, btn7.Click, btn0.Click, _
        btn3.Click, btn2.Click, btn1.Click
        Number_Calculator(DirectCast(sender, Button).Tag)
    End Sub

    ''' <summary>
    ''' Returns True when the key was acted on. KeyPress uses that as Handled, so unmatched keys
    ''' reach the text box.
    ''' </summary>
    Private Function Number_Calculator(ByVal strTag As String) As Boolean
        txtNumber.Focus()
        txtNumber.SelectionStart = Len(txtNumber.Text)
        txtNumber.SelectionLength = 0

        If blnResetGridOnNextKey Then
            txtNumber.Text = "0"
            blnResetGridOnNextKey = False
        End If

        ' Tags are character codes, so keyboard input and buttons share one path. 42 is '*', 45
        ' '-', 47 '/', 43 '+', 46 '.', 13 Enter and 27 Escape.
        Select Case strTag
            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "0"
                ' Digits are appended only while the text is at most 10 characters.
                If txtNumber.Text.Length <= 10 Then
                    ' A displayed zero is replaced rather than prefixed, so pressing 0 then 5
                    ' gives "5".
                    If CDec(txtNumber.Text) = 0 Then txtNumber.Clear()
                    txtNumber.AppendText(strTag)
                    Return True
                End If

            Case "42"
                ' Any pending operation is applied before the new one is stored, so input is
                ' evaluated left to right without precedence: 2 + 3 * 4 gives 20.
                If enuCalcType <> enCalcType.None Then
                    txtNumber.Text = DoCalc(decOldValue, CDec(txtNumber.Text)).ToString
                    enuCalcType = enCalcType.None
                End If
                ' The next key starts a new number instead of appending to the one shown.
                blnResetGridOnNextKey = True
                decOldValue = CDec(txtNumber.Text)
                enuCalcType = enCalcType.Multiply
                Return True

            Case "45"
                If enuCalcType <> enCalcType.None Then
                    txtNumber.Text = DoCalc(decOldValue, CDec(txtNumber.Text)).ToString
                    enuCalcType = enCalcType.None
                End If
                blnResetGridOnNextKey = True
                decOldValue = CDec(txtNumber.Text)
                enuCalcType = enCalcType.Subtract
                Return True

            Case "47"
                If enuCalcType <> enCalcType.None Then
                    txtNumber.Text = DoCalc(decOldValue, CDec(txtNumber.Text)).ToString
                    enuCalcType = enCalcType.None
                End If
                blnResetGridOnNextKey = True
                decOldValue = CDec(txtNumber.Text)
                enuCalcType = enCalcType.Divide
                Return True

            Case "43"
                If enuCalcType <> enCalcType.None Then
                    txtNumber.Text = DoCalc(decOldValue, CDec(txtNumber.Text)).ToString
                    enuCalcType = enCalcType.None
                End If
                blnResetGridOnNextKey = True
                decOldValue = CDec(txtNumber.Text)
                enuCalcType = enCalcType.Add
                Return True

            Case "NEGATIVE"
                ' This toggles a leading minus. Replace removes every minus sign.
                If InStr(txtNumber.Text, "-") = 0 Then
                    txtNumber.Text = "-" & txtNumber.Text
                Else
                    txtNumber.Text = txtNumber.Text.Replace("-", "")
                End If
                Return True

            Case "46"
                If InStr(txtNumber.Text, ".") = 0 Then txtNumber.AppendText(".")
                Return True

            ' This applies any pending operation and keeps the result as the left operand for a
            ' following operator.
            Case "13"
                If enuCalcType <> enCalcType.None Then
                    txtNumber.Text = DoCalc(decOldValue, CDec(txtNumber.Text)).ToString
                    enuCalcType = enCalcType.None
                End If
                decOldValue = CDec(txtNumber.Text)
                Return True

            Case "27"
                txtNumber.Text = "0"
                decOldValue = 0
                enuCalcType = enCalcType.None
                Return True
        End Select
    End Function

    Private Function DoCalc(ByVal decMem As Decimal, ByVal decDisplayed As Decimal) As Decimal
        Select Case enuCalcType
            Case enCalcType.Add
                Return decMem + decDisplayed

            Case enCalcType.Divide
                Return decMem / decDisplayed

            Case enCalcType.Multiply
                Return decMem * decDisplayed

            Case enCalcType.Subtract
                Return decMem - decDisplayed

            ' With no operation pending, the first operand comes back unchanged. Callers only call
            ' this while one is pending.
            Case Else
                Return decMem
        End Select
    End Function

    Private Sub txtNumber_KeyPress(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumber.KeyPress
        If Char.IsNumber(e.KeyChar) Then
            e.Handled = Number_Calculator(e.KeyChar.ToString)

        ElseIf Asc(e.KeyChar) = CInt(Keys.Back) Then
            ' Backspace is swallowed, so the display changes only through calculator keys.
            e.Handled = True

        Else
            ' Non-digit keys are passed as their character code to match the button tags.
            e.Handled = Number_Calculator(Asc(e.KeyChar.ToString).ToString)
        End If
    End Sub

#End Region

#End Region

End Class
End Namespace
