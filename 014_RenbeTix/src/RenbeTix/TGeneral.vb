' Holds the timesheet entry modes and option enums, plus shared helpers that convert between clock
' text, minutes and hours and summarize statuses for display. TimeIsValid checks a clock string
' before TimeAsMinutes parses it, because TimeAsMinutes does no checking of its own.
' FormatFromDate renders a Date as fixed "hh:mm:ss" or "HH:mm:ss" text, parses that back with
' TimeAsMinutes in the hours-minutes-seconds format, then hands the minutes to FormatFromMinutes.
' HoursFromTimes takes start and end minutes like those TimeAsMinutes returns. The class keeps no
' fields, so every helper depends only on its arguments, except that TmModeAsShortString also
' reads the TechSupport registry setting.
Option Strict Off
Option Explicit On 

Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
''' <summary>
''' Every member is Shared and the class has no fields, so it is used without creating an instance.
''' </summary>
Public Class TGeneral
    ''' <summary>
    ''' Each letter's modes are spaced ten apart. Where a letter has income variants (D, G, J, K),
    ''' its hourly, piece, sales and other variants take consecutive values starting at that
    ''' letter's number. L_Mode is 114, the value right after K's variants. Total (1000) and
    ''' NoTimesheet map to an empty string in both string helpers.
    ''' </summary>
    Enum ppTmMode
        NoTimesheet = 0 ' no timesheet entry (CertifiedPayrollReport)
        A_Mode = 10
        B_Mode = 20
        C_Mode = 30
        DHourly_Mode = 40
        DPiece_Mode = 41
        DSales_Mode = 42
        DOther_Mode = 43
        E_Mode = 50
        F_Mode = 60
        GHourly_Mode = 70
        GPiece_Mode = 71
        GSales_Mode = 72
        GOther_Mode = 73
        H_Mode = 80
        I_Mode = 90
        JHourly_Mode = 100
        JPiece_Mode = 101
        JSales_Mode = 102
        JOther_Mode = 103
        KHourly_Mode = 110
        KPiece_Mode = 111
        KSales_Mode = 112
        KOther_Mode = 113
        L_Mode = 114
        Total = 1000
    End Enum

    Enum ppTmOTOption
        None = 0
        Payroll = 1
        Daily = 2
        Both = 3
    End Enum
    Enum ppTmNavOption
        SaveNextEm = 1
        AddNextDate = 2
        Add = 3
        SaveClose = 4
    End Enum

    ''' <summary>
    ''' Each alias holds the same number as its base name, so Select Case or an equality test cannot
    ''' tell an alias from its base name, and HoursFromTimes handles all of them through the four
    ''' base names.
    ''' </summary>
    Enum ppTmRoundOption
        TwoPlaces = 1
        OnePlace = 2
        QuarterHour = 3
        NextQuarterHour = 4
        ' The names frmTmType3_Setup and frmTmType4_setup use.
        Hundredths = TwoPlaces
        Tenths = OnePlace
        Quarters_Closest = QuarterHour
        Quarters_Up = NextQuarterHour
        k2DecimalPlaces = TwoPlaces
        k1DecimalPlace = OnePlace
        kNearestQtrHour = QuarterHour
        kNextQtrHour = NextQuarterHour
    End Enum

    ''' <summary>
    ''' HoursMinutesSeconds has no alias. TimeIsValid has no case for it and so returns False, while
    ''' TimeAsMinutes, FormatFromMinutes and FormatFromDate do handle it.
    ''' </summary>
    Enum ppTmClockOption
        Hour12 = 1
        Hour24 = 2
        DecimalHour12 = 3
        DecimalHour24 = 4
        HoursMinutesSeconds = 5
        ' The names frmTmType3_Setup and frmTmType4_setup use.
        MilitaryTime12 = Hour12
        MilitaryTime24 = Hour24
        Decimals12 = DecimalHour12
        Decimals24 = DecimalHour24
        k12Hour_Clock = Hour12
        k24Hour_Clock = Hour24
        kDecimal12Hour_Clock = DecimalHour12
        kDecimal24Hour_Clock = DecimalHour24
    End Enum

    Enum ppTmIncType
        Straight = 1
        Overtime = 2

        'This is for a temp tm detail object which has not been pulled from the tkdt table... 
        'We need an uninitiated value - UnKnown.
        Unknown = 3
        ''' <summary>
        ''' NoCount sits after Unknown. Nothing in these helpers reads either value.
        ''' </summary>
        NoCount = 4
    End Enum
    ''' <summary>
    ''' All four income variants of D, G, J and K return the same long text, so the text alone
    ''' cannot tell them apart. Any value not listed, Total included, gives "".
    ''' </summary>
    Public Shared Function TmModeAsString(ByVal ae_Mode As ppTmMode) As String
        'This function is designed to return the decoded value of the TmMode based on
        ' input from the header...

        Select Case ae_Mode
            Case ppTmMode.A_Mode
                TmModeAsString = "A. Hours by Date/Employee"
            Case ppTmMode.B_Mode
                TmModeAsString = "B. Clock Times by Date/Employee"
            Case ppTmMode.C_Mode
                TmModeAsString = "C. Clock Times by Date/Employee (Double)"
            Case ppTmMode.DHourly_Mode
                TmModeAsString = "D. Hours by Date/Employee/Income"
            Case ppTmMode.DPiece_Mode
                TmModeAsString = "D. Hours by Date/Employee/Income"
            Case ppTmMode.DSales_Mode
                TmModeAsString = "D. Hours by Date/Employee/Income"
            Case ppTmMode.DOther_Mode
                TmModeAsString = "D. Hours by Date/Employee/Income"
            Case ppTmMode.E_Mode
                TmModeAsString = "E. Hours by Employee/Date"
            Case ppTmMode.F_Mode
                TmModeAsString = "F. Clock Times by Employee/Date"
            Case ppTmMode.GHourly_Mode
                TmModeAsString = "G. Hours by Employee/Date/Income"
            Case ppTmMode.GPiece_Mode
                TmModeAsString = "G. Hours by Employee/Date/Income"
            Case ppTmMode.GSales_Mode
                TmModeAsString = "G. Hours by Employee/Date/Income"
            Case ppTmMode.GOther_Mode
                TmModeAsString = "G. Hours by Employee/Date/Income"
            Case ppTmMode.H_Mode
                TmModeAsString = "H. Hours/Job by Employee/Date"
            Case ppTmMode.I_Mode
                TmModeAsString = "I. Clock Times/Job by Employee/Date"
            Case ppTmMode.JHourly_Mode
                TmModeAsString = "J. Hours/Job/Income by Employee/Date"
            Case ppTmMode.JPiece_Mode
                TmModeAsString = "J. Hours/Job/Income by Employee/Date"
            Case ppTmMode.JSales_Mode
                TmModeAsString = "J. Hours/Job/Income by Employee/Date"
            Case ppTmMode.JOther_Mode
                TmModeAsString = "J. Hours/Job/Income by Employee/Date"
            Case ppTmMode.KHourly_Mode
                TmModeAsString = "K. Clock Times/Job/Income/Rate by Employee/Date"
            Case ppTmMode.KPiece_Mode
                TmModeAsString = "K. Clock Times/Job/Income/Rate by Employee/Date"
            Case ppTmMode.KSales_Mode
                TmModeAsString = "K. Clock Times/Job/Income/Rate by Employee/Date"
            Case ppTmMode.KOther_Mode
                TmModeAsString = "K. Clock Times/Job/Income/Rate by Employee/Date"
            Case ppTmMode.L_Mode
                TmModeAsString = "L. Clock Times by Employee/Date (Double)"
            Case ppTmMode.Total
                TmModeAsString = ""
            Case Else
                TmModeAsString = ""
        End Select
    End Function

    ''' <summary>
    ''' The four income variants of D, G, J and K are told apart only when
    ''' AppState.RegistrySettings.TechSupport is True. In that case they get the suffix (Hr), (Pc),
    ''' (Sl) or (Am); otherwise each returns the bare letter.
    ''' </summary>
    Public Shared Function TmModeAsShortString(ByVal ae_Mode As ppTmMode) As String
        'This function is designed to return the decoded value of the TmMode based on
        ' input from the header...

        Select Case ae_Mode
            Case ppTmMode.A_Mode
                TmModeAsShortString = "A"
            Case ppTmMode.B_Mode
                TmModeAsShortString = "B"
            Case ppTmMode.C_Mode
                TmModeAsShortString = "C"
            Case ppTmMode.DHourly_Mode
                If AppState.RegistrySettings.TechSupport = True Then TmModeAsShortString = "D(Hr)" Else TmModeAsShortString = "D"
            Case ppTmMode.DPiece_Mode
                If AppState.RegistrySettings.TechSupport = True Then TmModeAsShortString = "D(Pc)" Else TmModeAsShortString = "D"
            Case ppTmMode.DSales_Mode
                If AppState.RegistrySettings.TechSupport = True Then TmModeAsShortString = "D(Sl)" Else TmModeAsShortString = "D"
            Case ppTmMode.DOther_Mode
                If AppState.RegistrySettings.TechSupport = True Then TmModeAsShortString = "D(Am)" Else TmModeAsShortString = "D"
            Case ppTmMode.E_Mode
                TmModeAsShortString = "E"
            Case ppTmMode.F_Mode
                TmModeAsShortString = "F"
            Case ppTmMode.GHourly_Mode
                If AppState.RegistrySettings.TechSupport = True Then TmModeAsShortString = "G(Hr)" Else TmModeAsShortString = "G"
            Case ppTmMode.GPiece_Mode
                If AppState.RegistrySettings.TechSupport = True Then TmModeAsShortString = "G(Pc)" Else TmModeAsShortString = "G"
            Case ppTmMode.GSales_Mode
                If AppState.RegistrySettings.TechSupport = True Then TmModeAsShortString = "G(Sl)" Else TmModeAsShortString = "G"
            Case ppTmMode.GOther_Mode
                If AppState.RegistrySettings.TechSupport = True Then TmModeAsShortString = "G(Am)" Else TmModeAsShortString = "G"
            Case ppTmMode.H_Mode
                TmModeAsShortString = "H"
            Case ppTmMode.I_Mode
                TmModeAsShortString = "I"
            Case ppTmMode.JHourly_Mode
                If AppState.RegistrySettings.TechSupport = True Then TmModeAsShortString = "J(Hr)" Else TmModeAsShortString = "J"
            Case ppTmMode.JPiece_Mode
                If AppState.RegistrySettings.TechSupport = True Then TmModeAsShortString = "J(Pc)" Else TmModeAsShortString = "J"
            Case ppTmMode.JSales_Mode
                If AppState.RegistrySettings.TechSupport = True Then TmModeAsShortString = "J(Sl)" Else TmModeAsShortString = "J"
            Case ppTmMode.JOther_Mode
                If AppState.RegistrySettings.TechSupport = True Then TmModeAsShortString = "J(Am)" Else TmModeAsShortString = "J"
            Case ppTmMode.KHourly_Mode
                If AppState.RegistrySettings.TechSupport = True Then TmModeAsShortString = "K(Hr)" Else TmModeAsShortString = "K"
            Case ppTmMode.KPiece_Mode
                If AppState.RegistrySettings.TechSupport = True Then TmModeAsShortString = "K(Pc)" Else TmModeAsShortString = "K"
            Case ppTmMode.KSales_Mode
                If AppState.RegistrySettings.TechSupport = True Then TmModeAsShortString = "K(Sl)" Else TmModeAsShortString = "K"
            Case ppTmMode.KOther_Mode
                If AppState.RegistrySettings.TechSupport = True Then TmModeAsShortString = "K(Am)" Else TmModeAsShortString = "K"
            Case ppTmMode.L_Mode
                TmModeAsShortString = "L"
            Case ppTmMode.Total
                TmModeAsShortString = ""
            Case Else
                TmModeAsShortString = ""
        End Select
    End Function

    ''' <summary>
    ''' lb_IsValid starts as False. A clock option with no case here, such as HoursMinutesSeconds,
    ''' therefore reports the time as invalid. Empty or non-numeric text fails the IsNumeric test
    ''' before any Substring or CType is reached.
    ''' </summary>
    Public Shared Function TimeIsValid(ByVal as_Time As String, ByVal ae_Clock As ppTmClockOption) As Boolean
        Dim lc_Hours As Decimal
        Dim lb_IsValid As Boolean
        Dim li_Element As Integer

        as_Time = as_Time.Trim()
        ' Colons and spaces are dropped in every mode, so "8:30" and "8 30" both become "830". In
        ' the decimal modes a dot is then the only separator that survives, and "8:30" is read
        ' there as 830.
        as_Time = as_Time.Replace(":", "")
        as_Time = as_Time.Replace(" ", "")

        Select Case ae_Clock
            Case TGeneral.ppTmClockOption.Hour12
                ' Dots are also dropped for clock input, so "8.30" becomes "830" as well. A result
                ' of at most four digits is read as hours followed by two minute digits.
                as_Time = as_Time.Replace(".", "")
                If IsNumeric(as_Time) = False Then
                    lb_IsValid = False
                ElseIf as_Time.Length > 4 Then
                    lb_IsValid = False
                Else
                    ' One or two digits are taken as whole hours: "7" becomes "700", which is 7
                    ' hours and 00 minutes.
                    If as_Time.Length <= 2 Then as_Time = as_Time + "00"
                    ' The last two digits are the minutes and everything before them is the hour.
                    ' For example, "0830" gives minutes 30 and hours "08", which is 8 and valid.
                    li_Element = CType(as_Time.Substring(as_Time.Length - 2), Integer)
                    'validate minutes
                    If li_Element < 0 Or li_Element > 59 Then
                        lb_IsValid = False
                    Else
                        li_Element = CType(as_Time.Substring(0, as_Time.Length - 2), Integer)
                        'validate hours
                        If li_Element < 1 Or li_Element > 12 Then
                            lb_IsValid = False
                        Else
                            lb_IsValid = True
                        End If
                    End If
                End If
            Case TGeneral.ppTmClockOption.Hour24
                as_Time = as_Time.Replace(".", "")
                If IsNumeric(as_Time) = False Then
                    lb_IsValid = False
                ElseIf as_Time.Length > 4 Then
                    lb_IsValid = False
                Else
                    ' Same split as the 12-hour case, but hours may be 0 through 23, so "0000" and
                    ' "2359" pass while "2400" fails.
                    If as_Time.Length <= 2 Then as_Time = as_Time + "00"
                    li_Element = CType(as_Time.Substring(as_Time.Length - 2), Integer)
                    'validate minutes
                    If li_Element < 0 Or li_Element > 59 Then
                        lb_IsValid = False
                    Else
                        li_Element = CType(as_Time.Substring(0, as_Time.Length - 2), Integer)
                        'validate hours
                        If li_Element < 0 Or li_Element > 23 Then
                            lb_IsValid = False
                        Else
                            lb_IsValid = True
                        End If
                    End If
                End If

            Case TGeneral.ppTmClockOption.DecimalHour12
                If IsNumeric(as_Time) = False Then
                    lb_IsValid = False
                Else
                    lc_Hours = CType(as_Time, Decimal)
                    ' Decimal 12-hour input accepts 1 up to but not including 13, so 12.75 passes
                    ' and 0.5 fails. The 24-hour case below accepts 0 up to but not including 24.
                    If lc_Hours < 1 Or lc_Hours >= 13 Then
                        lb_IsValid = False
                    Else
                        lb_IsValid = True
                    End If

                End If
            Case TGeneral.ppTmClockOption.DecimalHour24
                If IsNumeric(as_Time) = False Then
                    lb_IsValid = False
                Else
                    lc_Hours = CType(as_Time, Decimal)
                    If lc_Hours < 0 Or lc_Hours >= 24 Then
                        lb_IsValid = False
                    Else
                        lb_IsValid = True
                    End If

                End If
        End Select

        Return lb_IsValid

    End Function

    ''' <summary>
    ''' Callers should run TimeIsValid first, because text that is not a number makes the CType
    ''' conversions throw InvalidCastException instead of returning a value. For an option with no
    ''' case here, the result is 0.
    ''' </summary>
    Public Shared Function TimeAsMinutes(ByVal as_Time As String, ByVal ae_Clock As ppTmClockOption) As Decimal
        'Returns the passed TIME (as string) in MINUTES - the HOURS in the string 
        'must be in the format setup for CLOCK (ie. 12 or 24 hour).

        '''''''''''''''''''''''
        'Declare variables...
        Dim li_Pos As Integer
        Dim lc_Minutes As Decimal


        '''''''''''''''''''''''
        'Trim spaces off of parameter...
        as_Time = as_Time.Trim()


        '''''''''''''''''''''''
        'Process as per clock option...
        Select Case ae_Clock
            Case ppTmClockOption.Hour12, ppTmClockOption.Hour24
                as_Time = as_Time.Replace(":", "")
                as_Time = as_Time.Replace(" ", "")
                as_Time = as_Time.Replace(".", "")
                If as_Time.Length <= 2 Then as_Time = as_Time + "00"
                ' Clock text has its separators removed and is split as hours then two minute
                ' digits. For example, "1:45" becomes "145", giving 45 + 1 * 60 = 105. The 12-hour
                ' form has no AM/PM, so "1:00" is 60 minutes either way.
                lc_Minutes = CType(as_Time.Substring(as_Time.Length - 2), Integer) + CType(as_Time.Substring(0, as_Time.Length - 2), Integer) * 60

            Case ppTmClockOption.DecimalHour12, ppTmClockOption.DecimalHour24
                as_Time = as_Time.Replace(":", ".")
                as_Time = as_Time.Replace(" ", ".")
                ' A bare hour such as "8" becomes "8.0", so the fraction part below is never an
                ' empty string.
                If as_Time.IndexOf(".") = -1 Then as_Time = as_Time + ".0"
                li_Pos = as_Time.IndexOf(".")
                ' The part after the dot is a fraction of an hour, not a count of minutes. "7.5"
                ' gives 7*60 + 0.5*60 = 450. A colon is turned into a dot, so "7:30" is read as
                ' 7.30 hours, giving 420 + 18 = 438.
                lc_Minutes = CType(as_Time.Substring(0, li_Pos), Decimal) * 60 + CType(as_Time.Substring(li_Pos), Decimal) * 60

            Case ppTmClockOption.HoursMinutesSeconds
                ' Fixed positions expect exactly "HH:mm:ss" with two-digit fields, as
                ' FormatFromDate produces. For example, "13:05:30" gives 13*60 + 5 + 30/60 =
                ' 785.5. Shorter text makes Substring throw.
                lc_Minutes = CType(as_Time.Substring(0, 2), Decimal) * 60 + CType(as_Time.Substring(3, 2), Decimal) + CType(as_Time.Substring(6, 2), Decimal) / 60

        End Select

        Return lc_Minutes

    End Function

    Public Shared Function FormatFromMinutes(ByVal ac_Minutes As Decimal, ByVal ae_Clock As ppTmClockOption) As String
        Dim lc_Hours As Decimal
        Dim lc_Minutes As Decimal
        Dim lc_Seconds As Decimal
        Dim ls_Return As String

        ' Whole hours come from the whole minutes only; any fraction of a minute is left for the
        ' decimal or seconds part below. The clock formats round to the whole minute first, so
        ' the hour and minute parts agree.
        If ae_Clock = ppTmClockOption.Hour12 Or ae_Clock = ppTmClockOption.Hour24 Then ac_Minutes = cGen.Round(ac_Minutes, cEnum.Round.IntegerRound)
        ' Hours are never reduced modulo 12 or 24. For example, 1500 minutes in Hour24 gives
        ' "25:00", and 780 minutes in Hour12 gives "13:00".
        lc_Hours = System.Convert.ToInt64(Int(ac_Minutes)) \ 60
        Select Case ae_Clock
            Case ppTmClockOption.Hour24, ppTmClockOption.DecimalHour24
                ' Only the 24-hour options pad the hour to two digits, so 545 minutes shows as
                ' "09:05" in Hour24 and "9:05" in Hour12. In the decimal modes this hour text is
                ' replaced below by the full decimal value.
                ls_Return = CType(lc_Hours, String).PadLeft(2, "0")
            Case Else
                ls_Return = CType(lc_Hours, String)
        End Select

        Select Case ae_Clock
            Case ppTmClockOption.Hour12, ppTmClockOption.Hour24
                Dim ls_Minutes As String
                ls_Minutes = CType(cGen.Round((ac_Minutes Mod 60), cEnum.Round.IntegerRound), String).PadLeft(2, "0")
                ls_Return = ls_Return + ":" + ls_Minutes
            Case ppTmClockOption.DecimalHour12, ppTmClockOption.DecimalHour24
                Dim lc_Val As Decimal
                lc_Val = ac_Minutes / 60
                ' The pattern keeps two to three decimals. For example, 450 minutes gives "7.50",
                ' and 100 minutes (1.666… hours) gives "1.667".
                ls_Return = Format(lc_Val, "0.00#")
            Case ppTmClockOption.HoursMinutesSeconds
                ' In this branch lc_Minutes holds whole hours and lc_Seconds first holds the
                ' minutes left over, fraction included. For example, 785.5 gives 13 hours, then
                ' 5.5 minutes split into 5 minutes and a truncated 30 seconds, which is
                ' "13:05:30".
                lc_Minutes = System.Convert.ToInt64(Int(ac_Minutes)) \ 60
                lc_Seconds = ac_Minutes - lc_Minutes * 60
                Dim lc_Int As Decimal
                lc_Int = Int(lc_Seconds)
                lc_Seconds = Int((lc_Seconds - lc_Int) * 60)
                ls_Return = CType(lc_Minutes, String).PadLeft(2, "0") + ":" + CType(lc_Int, String).PadLeft(2, "0") + ":" + CType(lc_Seconds, String).PadLeft(2, "0")
            Case Else
                ' This case is reached only for values outside the five clock options, and it
                ' discards the hour text built above.
                ls_Return = "00"
        End Select

        Return ls_Return

    End Function

    Public Shared Function FormatFromDate(ByVal ad_Date As Date, ByVal ae_Clock As ppTmClockOption) As String
        Dim lc_Minutes As Decimal
        ' Starting from "" means an option outside both cases passes an empty string to
        ' TimeAsMinutes, whose Substring(0, 2) then throws ArgumentOutOfRangeException.
        Dim ls_Return As String = ""

        'Get minutes from date (which should include time)
        Select Case ae_Clock
            ' The 12-hour options format the hour as 01–12, so 13:05:00 becomes "01:05:00", which
            ' is 65 minutes and prints as "1:05". Hour24 gives "13:05". The date part of ad_Date
            ' is ignored.
            Case ppTmClockOption.Hour12, ppTmClockOption.DecimalHour12
                ls_Return = Format(ad_Date, "hh:mm:ss")
            Case ppTmClockOption.Hour24, ppTmClockOption.DecimalHour24, ppTmClockOption.HoursMinutesSeconds
                ls_Return = Format(ad_Date, "HH:mm:ss")
        End Select
        lc_Minutes = TimeAsMinutes(ls_Return, ppTmClockOption.HoursMinutesSeconds)

        'Return minutes as string
        ls_Return = FormatFromMinutes(lc_Minutes, ae_Clock)

        Return (ls_Return)

    End Function

    ''' <summary>
    ''' Both arguments are minutes past the start of the clock period, and the result is hours
    ''' worked between them, rounded according to ae_Round. A round option outside the four cases
    ''' leaves the hours unrounded.
    ''' </summary>
    Public Shared Function HoursFromTimes(ByVal ac_Minutes1 As Decimal, ByVal ac_Minutes2 As Decimal, ByVal ae_Clock As ppTmClockOption, ByVal ae_Round As ppTmRoundOption) As Decimal
        Dim lc_Minutes As Decimal
        Dim lc_Hours As Decimal

        lc_Minutes = ac_Minutes2
        ' An end earlier than the start is taken to cross the clock's wrap point. Hour12 from 660
        ' (11:00) to 60 (1:00) becomes 780 - 660 = 2 hours. Hour24 from 1320 (22:00) to 360
        ' (06:00) becomes 1800 - 1320 = 8 hours. HoursMinutesSeconds is not adjusted and so gives
        ' negative hours.
        If lc_Minutes < ac_Minutes1 Then
            Select Case ae_Clock
                Case ppTmClockOption.Hour12, ppTmClockOption.DecimalHour12
                    lc_Minutes += 12 * 60
                Case ppTmClockOption.Hour24, ppTmClockOption.DecimalHour24
                    lc_Minutes += 24 * 60
            End Select
        End If
        lc_Hours = (lc_Minutes - ac_Minutes1) / 60
        Select Case ae_Round
            Case ppTmRoundOption.TwoPlaces
                lc_Hours = cGen.Round(lc_Hours, cEnum.Round.HundredthHourRound)
            Case ppTmRoundOption.OnePlace
                lc_Hours = cGen.Round(lc_Hours, cEnum.Round.TenthHourRound)
            Case ppTmRoundOption.QuarterHour
                ' Adding an eighth of an hour and truncating the quarters rounds to the nearest
                ' quarter. For example, 7.3 gives 7.425*4 = 29.7, which truncates to 29, so 7.25.
                ' Meanwhile 7.4 gives 30.1, which truncates to 30, so 7.5.
                lc_Hours = CDec(Fix((CDbl(lc_Hours) + 0.125) * 4) / 4)
            Case ppTmRoundOption.NextQuarterHour
                ' Adding just under a quarter rounds up to the next quarter, while exact quarters
                ' stay put. For example, 7.3 gives 30.199996, which truncates to 30, so 7.5. And
                ' 7.25 gives 29.999996, which truncates to 29, so 7.25.
                lc_Hours = CDec(Fix((CDbl(lc_Hours) + 0.249999) * 4) / 4)
        End Select

        Return (lc_Hours)

    End Function

    ''' <summary>
    ''' Combines an array of statuses into one label. Any Error gives "ERROR"; otherwise the
    ''' highest-ranked status seen wins, with Processed above Open above Clear. For example, [x,
    ''' Clear, Open, Bad_Data] gives "Open".
    ''' </summary>
    Friend Shared Function GetOverallStatus(ByVal aae_Status() As cEnum.Status) As String
        Dim lb_Err As Boolean

        Dim li_Clear As Integer = 0
        ' The loop starts at index 1, so element 0 is never read. An array of zero or one elements
        ' therefore returns "".
        For i As Integer = 1 To aae_Status.Length - 1
            ' The first Error ends the scan, and any later statuses no longer matter.
            If aae_Status(i) = cEnum.Status.Error Then
                lb_Err = True
                Exit For
            End If
            Select Case aae_Status(i)
                ' Bad_Data, and any status not listed, leaves the rank unchanged, so an array
                ' holding only these returns "".
                Case cEnum.Status.Bad_Data
                Case cEnum.Status.Open
                    If li_Clear < 2 Then li_Clear = 2
                Case cEnum.Status.Processed
                    If li_Clear < 3 Then li_Clear = 3
                Case cEnum.Status.Clear
                    If li_Clear < 1 Then li_Clear = 1
                Case Else
            End Select
        Next

        If lb_Err = True Then
            Return ("ERROR")
        Else
            Select Case li_Clear
                Case 0
                    Return ("")
                Case 1
                    Return ("Clear")
                Case 2
                    Return ("Open")
                Case 3
                    Return ("Processed")
                Case Else
                    Return ("")
            End Select
        End If

    End Function

    ''' <summary>
    ''' The prompt a timesheet form shows before a date picked while it holds unsaved edits reloads
    ''' the grid. True means stay on the loaded date: the picker already shows that day, or the user
    ''' answered No and the picker has been set back to ad_Loaded (which raises its ValueChanged
    ''' again, and that call returns here as the same day).
    ''' </summary>
    Friend Shared Function KeepsUnsavedEdits(ByVal ao_Picker As RenbeTix.Controls.DatePicker, ByVal ad_Loaded As Date) As Boolean

        ' Only the calendar day is compared, so a change of time alone on the same day never
        ' prompts.
        If ao_Picker.Value.Date = ad_Loaded.Date Then Return True
        If MessageBox.Show("Discard the unsaved changes?", "Timesheet Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            ao_Picker.Value = ad_Loaded
            Return True
        End If
        ' The user answered Yes, so False tells the caller to drop the edits and load the newly
        ' picked date.
        Return False

    End Function

End Class
End Namespace
