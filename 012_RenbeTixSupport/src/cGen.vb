#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

''' <summary>
''' Every member is Shared and the class keeps no fields, so nothing carries over between calls
''' and no instance is needed.
''' </summary>
Public Class cGen
    ''' <summary>
    ''' Declare passes strings as ANSI by default, and the A aliases select the matching ANSI
    ''' entry points.
    ''' </summary>
    Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bscan As Byte, ByVal deFlags As Int32, ByVal dwExtraInvo As Int32)
    Declare Function VkKeyScan Lib "user32" Alias "VkKeyScanA" (ByVal cCharx As Byte) As Int16
    Declare Function OemKeyScan Lib "user32" (ByVal wOemChar As Int16) As Int32
    Declare Function CharToOem Lib "user32" Alias "CharToOemA" (ByVal lpscSrc As String, ByVal lpszDst As String) As Int32

#Region "Bits and Flags"

    ''' <summary>
    ''' Bit n lives in hex digit n \ 4, counted from the left, and is bit n Mod 4 inside that
    ''' digit. For example, bit 5 clears value 2 in the second digit, so "FFFF" becomes "FDFF".
    ''' The digit index must fall inside as_data or Substring throws, and a non-hex character at
    ''' that place makes the CInt conversion throw.
    ''' </summary>
    Public Shared Function BitReset(ByVal as_data As String, ByVal ai_bit As Integer) As String
        ' This function always…
        '   Returns the data string with the specified bit set OFF
        '
        ' This function returns...
        '   (String) as_Data
        '
        ' This function requires...
        '   as_Data: The name of a string variable containing a series of hex digits
        '   ai_Bit: The bit number (starting with zero) containing the bit to turn off
        '
        Dim li_Digitnum, li_BitNum, li_HexDigit As Integer

        ' Int floors the quotient, so bits 0-3 map to the first character, bits 4-7 to the
        ' second, and so on.
        li_Digitnum = CInt(Int(ai_bit / 4))
        li_BitNum = ai_bit - (4 * li_Digitnum)
        li_HexDigit = CInt("&H" & as_data.Substring(li_Digitnum, 1))
        li_HexDigit = li_HexDigit And Not CInt(2 ^ li_BitNum)
        ' The Mid statement rewrites one character of the local copy. as_data is ByVal, so the
        ' caller's string changes only through the return value, and Hex writes the digit in
        ' upper case.
        Mid(as_data, li_Digitnum + 1, 1) = Hex(li_HexDigit)

        Return as_data
    End Function

    ''' <summary>
    ''' Uses the same digit and bit mapping as BitReset. For example, setting bit 9 in "0000"
    ''' ORs value 2 into the third digit, giving "0020".
    ''' </summary>
    Public Shared Function BitSet(ByVal as_Data As String, ByVal ai_Bit As Integer) As String
        ' This function always…
        '   Returns the data string with the specified bit set ON
        '
        ' This function returns...
        '   (String) as_Data
        '
        ' This function requires...
        '   as_Data: The name of a string variable containing a series of hex digits
        '   ai_Bit: The bit number (starting with zero) containing the bit to turn on
        '
        Dim li_Digit, li_BitNum, li_Hex As Integer

        li_Digit = CInt(Int(ai_Bit / 4))
        li_BitNum = ai_Bit - (4 * li_Digit)
        li_Hex = CInt("&H" & as_Data.Substring(li_Digit, 1))
        li_Hex = li_Hex Or CInt(2 ^ li_BitNum)
        Mid(as_Data, li_Digit + 1, 1) = Hex(li_Hex)

        Return as_Data
    End Function

    ''' <summary>
    ''' Combines BitSet and BitReset, with ab_Value choosing OR or AND NOT on the same digit.
    ''' Setting a bit that is already on, or clearing one already off, still rewrites that digit
    ''' in upper case.
    ''' </summary>
    Public Shared Function BitSetAs(ByVal as_Data As String, ByVal ai_Bit As Integer, ByVal ab_Value As Boolean) As String
        ' This function always…
        '   Returns the data string with the specified bit set ON or OFF
        '
        ' This function returns...
        '   (String) as_Data
        '
        ' This function requires...
        '   as_Data: The name of a string variable containing a series of hex digits
        '   ai_Bit: The bit number (starting with zero) containing the bit to turn on
        '   ab_Value: The bit's new value (True = Set On, False = Set Off)
        '
        Dim li_Digit, li_BitNum, li_Hex As Integer

        li_Digit = CInt(Int(ai_Bit / 4))
        li_BitNum = ai_Bit - (4 * li_Digit)
        li_Hex = CInt("&H" & as_Data.Substring(li_Digit, 1))

        If ab_Value Then
            li_Hex = li_Hex Or CInt(2 ^ li_BitNum)
        Else
            li_Hex = li_Hex And Not CInt(2 ^ li_BitNum)
        End If

        Mid(as_Data, li_Digit + 1, 1) = Hex(li_Hex)
        Return as_Data
    End Function

    ''' <summary>
    ''' Tests the bit without converting the digit: each list holds the hex digits whose value
    ''' has that bit on. For example, bit 6 checks the second digit against "4567CDEF", so
    ''' "0C00" reads as on.
    ''' </summary>
    Public Shared Function BitCheck(ByVal as_Data As String, ByVal ai_Bit As Integer) As Boolean
        ' This function always…
        '   Returns TRUE if the specified bit is ON, FALSE if it is OFF
        '
        ' This function returns...
        '   (Boolean) TRUE if bit is on, FALSE if bit is off
        '
        ' This function requires...
        '   as_Data: The name of a string variable containing a series of hex digits
        '   ai_Bit: The bit number (starting with zero) to check
        '
        Dim li_Digit, li_Check As Integer
        Dim ls_Check As String

        li_Digit = CInt(Int(ai_Bit / 4))
        li_Check = ai_Bit - (4 * li_Digit)
        Select Case li_Check
            Case 0 : ls_Check = "13579BDF"
            Case 1 : ls_Check = "2367ABEF"
            Case 2 : ls_Check = "4567CDEF"
            Case 3 : ls_Check = "89ABCDEF"
            Case Else : ls_Check = "00000000"
        End Select

        ' The lists hold upper-case digits only, so a lower-case digit in as_Data never
        ' matches and the bit reads as off. An index past the end of the string makes
        ' Substring throw.
        Return (Not (ls_Check.IndexOf(as_Data.Substring(li_Digit, 1)) = -1))
    End Function

#End Region

#Region "Convert from Value to String"

    ''' <summary>
    ''' The two styles differ only for the two-way combinations, which the short style
    ''' abbreviates; all three together read "Hrs/Pcs/Sls" in both. NoHours and unknown values
    ''' give an empty string.
    ''' </summary>
    Public Shared Function HoursAsString(ByVal ai_HoursMap As Integer, Optional ByVal ab_Extended As Boolean = False) As String
        ' This function always…
        '   Turns a HoursMap value into a string
        '
        ' This function returns...
        '   (String) ls_String
        '
        ' This function requires...
        '   ai_HoursMap: A value representing a Hours Map
        '   ab_Extended: True=return full names, False=return abbreviations
        '
        If ab_Extended Then
            Select Case ai_HoursMap
                Case cEnum.HoursMap.NoHours : Return ""
                Case cEnum.HoursMap.HoursOnly : Return "Hours"
                Case cEnum.HoursMap.PiecesOnly : Return "Pieces"
                Case cEnum.HoursMap.HoursPieces : Return "Hours/Pieces"
                Case cEnum.HoursMap.SalesOnly : Return "Sales"
                Case cEnum.HoursMap.HoursSales : Return "Hours/Sales"
                Case cEnum.HoursMap.PiecesSales : Return "Pieces/Sales"
                Case cEnum.HoursMap.HoursPiecesSales : Return "Hrs/Pcs/Sls"
                Case Else : Return ""
            End Select

        Else
            Select Case ai_HoursMap
                Case cEnum.HoursMap.NoHours : Return ""
                Case cEnum.HoursMap.HoursOnly : Return "Hours"
                Case cEnum.HoursMap.PiecesOnly : Return "Pieces"
                Case cEnum.HoursMap.HoursPieces : Return "Hrs/Pcs"
                Case cEnum.HoursMap.SalesOnly : Return "Sales"
                Case cEnum.HoursMap.HoursSales : Return "Hrs/Sls"
                Case cEnum.HoursMap.PiecesSales : Return "Pcs/Sls"
                Case cEnum.HoursMap.HoursPiecesSales : Return "Hrs/Pcs/Sls"
                Case Else : Return ""
            End Select

        End If

    End Function

#End Region

#Region "Rounder"

    ''' <summary>
    ''' Rounding cases add or take away half a unit before Fix, which cuts toward zero, so
    ''' halves move away from zero on both sides. 2.345 gives 2.35 and -2.345 gives -2.35, and
    ''' Dollar turns 2.5 into 3 and -2.5 into -3.
    ''' </summary>
    Public Shared Function Round(ByVal ac_Amount As Decimal, ByVal ae_RoundOption As cEnum.Round) As Decimal
        ' This function always…
        '   Rounds the decimal passed to it.  Used to handle special cases.
        '   Rounds to the nearest cent, tenth of a dollar, or dollar.
        '   Truncates (always rounds down) to the nearest cent or dollar
        '
        ' This function returns…
        '   (Decimal) the amount passed, rounded according to the option selected
        '
        ' This function requires...
        '   ac_Amount: The Decimal number to round
        '   ae_RoundOption: The rounding option as an integer. Can be:
        '       Round.OneCent
        '       Round.Tenth
        '       Round.Dollar
        '       Round.TruncateToCents
        '       Round.TruncateToDollars
        '

        If ac_Amount < 0D Then
            ' The sign split is what sends halves away from zero. Adding 0.005 to a negative
            ' amount before Fix would pull -2.345 to -2.34.
            Select Case ae_RoundOption
                Case cEnum.Round.OneCent : Return CDec(Fix((ac_Amount - 0.005D) * 100D) / 100D)
                Case cEnum.Round.Tenth : Return CDec(Fix((ac_Amount - 0.05D) * 10D) / 10D)
                Case cEnum.Round.Dollar : Return CDec(Fix(ac_Amount - 0.5D))
                ' Truncation also goes toward zero, so -2.349 becomes -2.34, not -2.35.
                Case cEnum.Round.TruncateToCents : Return CDec(Fix(ac_Amount * 100D) / 100D)
                Case cEnum.Round.TruncateToDollars : Return CDec(Fix(ac_Amount))
                Case Else : Return ac_Amount
            End Select
        Else
            Select Case ae_RoundOption
                Case cEnum.Round.OneCent : Return CDec(Fix((ac_Amount + 0.005D) * 100D) / 100D)
                Case cEnum.Round.Tenth : Return CDec(Fix((ac_Amount + 0.05D) * 10D) / 10D)
                Case cEnum.Round.Dollar : Return CDec(Fix(ac_Amount + 0.5D))
                Case cEnum.Round.TruncateToCents : Return CDec(Fix(ac_Amount * 100D) / 100D)
                Case cEnum.Round.TruncateToDollars : Return CDec(Fix(ac_Amount))
                ' An option not listed returns the amount untouched.
                Case Else : Return ac_Amount
            End Select
        End If

    End Function

#End Region

#Region "Validate and Format"

#Region "Number Validation"

    ''' <summary>
    ''' Only the PostalCode branch talks to the user; every other type returns False without a
    ''' message. A type with no branch here, such as Telephone, falls out of the Select and
    ''' returns the function default, False. With ab_AllowBlank False, blank input fails each
    ''' branch's length or character test.
    ''' </summary>
    Public Shared Function IsValid(ByVal as_Data As String, ByVal ae_ValidationType As cEnum.ValidateDataType _
        , Optional ByVal ab_AllowBlank As Boolean = True) As Boolean
        ' This function always...
        '   Returns TRUE if the data is valid
        '   Returns FALSE and displays an error if the data is invalid
        '   This function will prompt the operator if the data appears to be invalid
        '
        ' This function returns...
        '   (Boolean) Validity of as_Data
        '
        ' This function requires...
        '   as_Data: The name or the string variable that holds the data
        '   ae_ValidationType: The value representing the validation type
        '   ab_AllowBlank: If TRUE (the default) then as_Data can be blank and still
        '                  be valid.  If FALSE, then as_Data can not be blank.  This argument
        '                  may not be passed as FALSE for certain validation types.
        '
        Dim li_Counter, li_Total, li_Digit As Integer
        Dim ls_Char As String

        Select Case ae_ValidationType
            Case cEnum.ValidateDataType.PostalCode

                Dim lb_Valid As Boolean = False
                ' The = operator treats Nothing as equal to "", so a Nothing value is accepted
                ' here as blank. With ab_AllowBlank False, Nothing reaches the Length tests
                ' below, which throw.
                If as_Data = "" And ab_AllowBlank = True Then
                    lb_Valid = True

                ElseIf as_Data.Length = 7 Then
                    ' Canadian code example: Q1P 5M7
                    lb_Valid = True
                    ' Seven characters must follow the pattern letter, digit, letter, space,
                    ' digit, letter, digit. The loop keeps going after a miss, but one miss is
                    ' enough to fail.
                    For li_Counter = 0 To as_Data.Length - 1
                        ls_Char = as_Data.Substring(li_Counter, 1)
                        Select Case li_Counter
                            Case 0, 2, 5
                                If (ls_Char < "A") Or (ls_Char > "Z") Then
                                    lb_Valid = False
                                End If
                            Case 1, 4, 6
                                If (ls_Char < "0") Or (ls_Char > "9") Then
                                    lb_Valid = False
                                End If
                            Case 3
                                If ls_Char <> " " Then
                                    lb_Valid = False
                                End If
                        End Select
                    Next

                ElseIf (as_Data.Length = 10) Or (as_Data.Length = 5) Then
                    ' American code example:  94043 or 94043-1351
                    lb_Valid = True
                    ' Accepts five digits, or ten characters with a hyphen at index 5. Nine
                    ' digits without the hyphen match neither length and go to the prompt.
                    For li_Counter = 0 To as_Data.Length - 1
                        ls_Char = as_Data.Substring(li_Counter, 1)
                        If li_Counter = 5 Then
                            If ls_Char <> "-" Then lb_Valid = False
                        Else
                            If (ls_Char < "0") Or (ls_Char > "9") Then lb_Valid = False
                        End If
                    Next

                End If

                If lb_Valid = False Then
                    ' Button2 makes No the default, so pressing Enter keeps the code invalid.
                    ' Yes accepts any text, including blank input when blanks are not allowed,
                    ' so True from this branch does not mean the pattern matched.
                    If MessageBox.Show("""" & as_Data & """ does not appear to be a valid postal code.  " & _
                        "Do you want to use it anyway?", "Invalid Postal Code", MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                        lb_Valid = True
                    End If
                End If

                Return lb_Valid

            Case cEnum.ValidateDataType.SSAN
                ' This validation ensures that...
                '   1. The number is the correct length
                '   2. All characters are numeric and in the correct place
                '
                ' This validation allows as_Data to be blank
                '
                ' Check for blank data
                If as_Data = "" And ab_AllowBlank = True Then Return True

                ' Check the string length
                If as_Data.Length <> 11 Then Return False

                ' Check for numeric values in the proper format
                For li_Counter = 0 To as_Data.Length - 1
                    ls_Char = as_Data.Substring(li_Counter, 1)
                    ' The format is 123-45-6789, with hyphens at indexes 3 and 6 and digits
                    ' everywhere else.
                    If (li_Counter = 3) Or (li_Counter = 6) Then
                        If ls_Char <> "-" Then Return False
                    Else
                        If (ls_Char < "0") Or (ls_Char > "9") Then Return False
                    End If
                Next
                Return True

            Case cEnum.ValidateDataType.NumericOnly
                ' This validation ensures that...
                '   1. All characters are numeric
                '
                ' This validation allows as_Data to be blank
                '
                If as_Data = "" And ab_AllowBlank = True Then Return True
                ' IsNumeric accepts any text that converts to a number, so a sign and a
                ' decimal point also pass; "-1.5" is valid here.
                If IsNumeric(as_Data) Then Return True
                Return False

            Case cEnum.ValidateDataType.EIN
                ' This validation ensures that...
                '   1. The number is the correct length
                '   2. All characters are numeric and in the correct place
                '
                ' This validation allows as_Data to be blank
                '
                ' Check for blank data
                If as_Data = "" And ab_AllowBlank = True Then Return True

                ' Check the string length
                If as_Data.Length <> 10 Then Return False

                ' Check for numeric values in the proper format
                For li_Counter = 0 To as_Data.Length - 1
                    ls_Char = as_Data.Substring(li_Counter, 1)
                    ' The format is 12-3456789, with a hyphen at index 2 and digits in the
                    ' other nine places.
                    If li_Counter = 2 Then
                        If ls_Char <> "-" Then Return False
                    Else
                        If (ls_Char < "0") Or (ls_Char > "9") Then Return False
                    End If
                Next
                Return True

            Case cEnum.ValidateDataType.ACH
                ' This validation ensures that...
                '   1. All characters are numeric from 0-9
                '   2. The check digit is correct
                '
                ' This validation allows as_Data to be blank
                '
                ' Check for blank data
                If as_Data = "" And ab_AllowBlank = True Then Return True

                ' Check length
                If as_Data.Length <> 9 Then Return False

                ' Check numeric, 0-9
                For li_Counter = 0 To as_Data.Length - 1
                    ls_Char = as_Data.Substring(li_Counter, 1)
                    If (ls_Char < "0") Or (ls_Char > "9") Then Return False
                Next

                ' Check the ninth (check) digit (digit number 0-8)
                li_Total = 0
                ' Weights 3, 7, 1 repeat across the first eight digits, and the ninth digit
                ' must equal (10 - total Mod 10) Mod 10. For example, 11111111 totals
                ' 3+7+1+3+7+1+3+7 = 32, so the check digit is 8 and 111111118 passes. 12345678
                ' totals 150, so its check digit is 0.
                For li_Counter = 0 To 7
                    ' CInt cannot fail here, because the loop above has already confirmed that
                    ' all nine characters are 0-9.
                    li_Digit = CInt(as_Data.Substring(li_Counter, 1))
                    Select Case li_Counter
                        Case 0, 3, 6 : li_Total += li_Digit * 3
                        Case 1, 4, 7 : li_Total += li_Digit * 7
                        Case 2, 5 : li_Total += li_Digit
                    End Select
                Next
                ' A total ending in 0 gives 10 here, which the next line folds back to 0 so a
                ' single digit can match.
                li_Counter = 10 - (li_Total Mod 10)
                If li_Counter = 10 Then li_Counter = 0
                If li_Counter = CInt(as_Data.Substring(8, 1)) Then
                    Return True
                Else
                    Return False
                End If

            Case cEnum.ValidateDataType.AccountNumber, cEnum.ValidateDataType.MICRAccountNumber
                ' This validation ensures that...
                '   1. All characters are numeric from 0-9, space, "-", or "A"
                '
                ' This validation allows as_Data to be blank
                '
                ' Check for blank data
                If as_Data = "" And ab_AllowBlank = True Then Return True
                ' Reached only when blanks are not allowed. An empty value fails here, because
                ' the character loop below would otherwise pass it.
                If as_Data = "" Then Return False

                ' Check characters
                For li_Counter = 0 To as_Data.Length - 1
                    ls_Char = as_Data.Substring(li_Counter, 1)
                    ' The allowed characters are digits, space, hyphen and upper-case A only.
                    If "0123456789 -A".IndexOf(ls_Char) < 0 Then Return False
                Next

                ' For MICR Account Number, make sure we have an "A" somewhere
                If ae_ValidationType = cEnum.ValidateDataType.MICRAccountNumber Then
                    ' MICR numbers must also contain at least one A; its position does not
                    ' matter.
                    Select Case as_Data.IndexOf("A")
                        Case -1 : Return False
                    End Select
                End If

                Return True

            Case cEnum.ValidateDataType.PTIN
                ' This validation ensures that...
                '   1. All characters after the first are numeric from 0-9
                '   2. The first character is "P"
                '   3. Exactly 9 characters
                '
                ' This validation allows as_Data to be blank
                '
                ' Check for blank data
                If as_Data = "" And ab_AllowBlank = True Then Return True
                If as_Data = "" Then Return False

                ' Check characters
                For li_Counter = 0 To as_Data.Length - 1
                    ' The checks run in order: allowed characters, then a leading P, then the
                    ' length of nine. Any failure returns False at once, and P12345678 passes.
                    ls_Char = as_Data.Substring(li_Counter, 1)
                    If "P0123456789".IndexOf(ls_Char) < 0 Or (li_Counter > 0 And ls_Char = "P") Then Return False
                Next

                ' Make sure first character is "P"
                Select Case as_Data.Substring(0, 1)
                    ' The empty Case "P" lets a leading P fall through to the length check.
                    Case "P"
                    Case Else : Return False
                End Select

                ' Make sure length is 9
                If as_Data.Length <> 9 Then Return False

                ' No errors
                Return True

        End Select

    End Function

    ''' <summary>
    ''' Removes every character of as_Data that appears anywhere in as_Clutter and keeps the
    ''' rest in order. "(555) 123-4567" with clutter "() -" gives "5551234567". An empty
    ''' as_Clutter returns an equal copy.
    ''' </summary>
    Public Shared Function FilterString(ByVal as_Data As String, ByVal as_Clutter As String) As String
        ' This function always…
        '   Returns as_Data without any of the characters found in as_Clutter
        '
        ' This function returns...
        '   (String) The filtered string
        '
        ' This function requires...
        '   as_Data: The string to filter
        '   as_Clutter: The characters to remove
        '
        Dim ls_Number As String
        Dim li_Counter As Integer

        ls_Number = ""
        For li_Counter = 0 To as_Data.Length - 1
            If as_Clutter.IndexOf(as_Data.Substring(li_Counter, 1)) = -1 Then
                ls_Number = ls_Number & as_Data.Substring(li_Counter, 1)
            End If
        Next

        Return ls_Number
    End Function

    ''' <summary>
    ''' Formatting is best effort. Input that does not fit a recognised shape comes back
    ''' unchanged instead of failing, and types with no branch return as_Data.
    ''' </summary>
    Public Shared Function FormatString(ByVal as_Data As String, ByVal ae_ValidationType As cEnum.ValidateDataType _
        , Optional ByVal ab_WarnOnly As Boolean = False) As String
        Dim lb_IsNumber As Boolean
        Dim li_Counter As Integer
        Dim ls_Number As String

        Select Case ae_ValidationType

            Case cEnum.ValidateDataType.PostalCode

                ' See if string is valid, then format it to the Canada or US style
                If as_Data.Length > 0 Then
                    ' Canadian code example: Q1P 5M7
                    If (as_Data.ToUpper.Substring(0, 1) >= "A") And (as_Data.ToUpper.Substring(0, 1) <= "Z") Then
                        If (as_Data.Length = 6) Or (as_Data.Length = 7) Then
                            Return as_Data.ToUpper.Substring(0, 3) & " " & as_Data.ToUpper.Substring(3).TrimStart
                        Else
                            Return as_Data
                        End If

                    ElseIf (as_Data.Length = 6) Then
                        If as_Data.Substring(5, 1) = "-" Then
                            Return as_Data.Substring(0, 5)
                        Else
                            Return as_Data
                        End If

                    ElseIf (as_Data.Length > 5) And (as_Data.Length < 10) Then
                        ' American code example:  94043 or 94043-1351
                        If (as_Data.Substring(5, 1) <> "-") Then
                            Return as_Data.Substring(0, 5) & "-" & as_Data.Substring(5)
                        Else
                            Return as_Data
                        End If

                    Else
                        Return as_Data
                    End If
                Else
                    Return as_Data
                End If

            Case cEnum.ValidateDataType.Telephone
                ' This code assumes that...
                '   1. The area code is the first three digits
                '
                If as_Data.Length > 0 Then
                    ' Strips common separators, then formats only if what remains is all
                    ' digits. Seven digits give "555-1234" and ten give "(555) 123-4567". Any
                    ' other count, or any letter left over, returns the input as typed.
                    ls_Number = cGen.FilterString(as_Data, "(),.- *#/\:;")
                    lb_IsNumber = True
                    For li_Counter = 0 To ls_Number.Length - 1
                        If (ls_Number.Substring(li_Counter, 1) < "0") Or (ls_Number.Substring(li_Counter, 1) > "9") Then
                            lb_IsNumber = False
                            Exit For
                        End If
                    Next

                    If lb_IsNumber Then
                        Select Case ls_Number.Length
                            Case 7
                                Return (ls_Number.Substring(0, 3) & "-" & ls_Number.Substring(3))
                            Case 10
                                Return "(" & ls_Number.Substring(0, 3) & ") " & ls_Number.Substring(3, 3) & "-" & ls_Number.Substring(6)
                            Case Else
                                Return as_Data
                        End Select

                    Else
                        Return as_Data
                    End If

                Else
                    Return as_Data
                End If

            Case cEnum.ValidateDataType.EIN
                ' The filter removes every hyphen, so the index-2 test below holds whenever
                ' three or more characters remain. Such input is rebuilt as two characters, a
                ' hyphen and the rest, so "12/3456789" becomes "12-3456789". Two characters or
                ' fewer come back unchanged.
                ls_Number = cGen.FilterString(as_Data, "-/.,\")
                If ls_Number.Length > 2 Then
                    If ls_Number.Substring(2, 1) <> "-" Then Return (ls_Number.Substring(0, 2) & "-" & ls_Number.Substring(2))
                End If
                Return as_Data

            Case cEnum.ValidateDataType.SSAN
                ' Hyphens go in after the third character and then after the sixth character
                ' of the rebuilt string. "123456789" becomes "123-456789" and then
                ' "123-45-6789". Fewer than six digits after filtering return the input as
                ' typed.
                ls_Number = cGen.FilterString(as_Data, "-/.,\")
                If ls_Number.Length > 3 Then
                    If ls_Number.Substring(3, 1) <> "-" Then ls_Number = ls_Number.Substring(0, 3) & "-" & ls_Number.Substring(3)
                End If
                If ls_Number.Length > 6 Then
                    If ls_Number.Substring(6, 1) <> "-" Then Return (ls_Number.Substring(0, 6) & "-" & ls_Number.Substring(6))
                End If
                Return as_Data

            Case cEnum.ValidateDataType.PTIN
                ' Upper-cases and strips separators, adds a leading P if missing, then cuts to
                ' nine characters. "12345678" becomes "P12345678", and blank input stays
                ' blank.
                ls_Number = as_Data.ToUpper
                ls_Number = cGen.FilterString(ls_Number, "-/.,\")
                If ls_Number.Length > 0 Then
                    If ls_Number.Substring(0, 1) = "P" Then
                    Else
                        ls_Number = "P" & ls_Number
                    End If
                End If
                If ls_Number.Length > 9 Then ls_Number = ls_Number.Substring(0, 9)
                Return ls_Number

        End Select

        Return as_Data

    End Function

#End Region

#Region "Default Validation"

    ''' <summary>
    ''' Doubling each apostrophe lets the text sit inside a single-quoted SQL literal, so it's
    ''' becomes it''s. Apply it once only; a second pass doubles the pairs again.
    ''' </summary>
    Public Shared Function DblApostrophe(ByVal as_Data As String) As String
        ' This function always…
        '   Returns as_Data with any apostrophe characters converted to double apostrophes
        '
        ' This function returns...
        '   (String) as_Data
        '
        ' This function requires...
        '   as_Data: The name of the string variable or control
        '
        Dim ls_Data As String

        ' Add additional apostrophes
        ls_Data = as_Data.Replace("'", "''")

        ' Return data
        Return ls_Data
    End Function

    ''' <summary>
    ''' Doubling each double quote lets the text sit inside a double-quoted CSV field, so 5" pipe
    ''' becomes 5"" pipe.
    ''' </summary>
    Public Shared Function CsvText(ByVal as_Data As String) As String
        Return Strings.Replace(as_Data, """", """""")
    End Function

    ''' <summary>
    ''' The text of a Jet date literal (between # marks): month first, whatever the culture.
    ''' </summary>
    Public Shared Function SqlDate(ByVal ad_Date As Date) As String
        Return ad_Date.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Reads a date saved with Format(…, "MM/dd/yyyy") on this machine.
    ''' </summary>
    Public Shared Function SavedDate(ByVal as_Date As String) As Date
        Return Date.ParseExact(as_Date, "MM/dd/yyyy", System.Globalization.CultureInfo.CurrentCulture)
    End Function

#End Region

#End Region

#Region "Basic Calculations"

    ''' <summary>
    ''' Uses the same month-to-quarter mapping as the Integer overload, with the month taken
    ''' from the date.
    ''' </summary>
    Public Shared Function Quarter(ByVal ad_Date As DateTime) As Byte
        ' This function always…
        '   Returns the number of the quarter (1st=0, 2nd=1, etc) based on the month
        '
        ' This function returns...
        '   (Byte) Number of the Quarter
        '   ad_Date: The date to check
        '
        Select Case Month(ad_Date)
            Case 1, 2, 3 : Quarter = CByte(cEnum.Quarter.First)
            Case 4, 5, 6 : Quarter = CByte(cEnum.Quarter.Second)
            Case 7, 8, 9 : Quarter = CByte(cEnum.Quarter.Third)
            Case 10, 11, 12 : Quarter = CByte(cEnum.Quarter.Fourth)
            Case Else : Quarter = 4
        End Select
    End Function

    ''' <summary>
    ''' Any exception, including a closed connection or a missing table, comes back as 0. That
    ''' is the same value as no match, so callers cannot tell the two apart.
    ''' </summary>
    Public Shared Function FindCkAct(ByVal ao_Cnn As OleDb.OleDbConnection) As Integer
        ' This function always…
        '   Returns the Id value of the standard check register account.  If found, this value
        '   should be equal to 1.  Returns 0 if we had an error
        '
        ' This function returns…
        '   (Integer) Id value of the (first) standard check register
        '
        ' This function requires…
        '   ao_Cnn: An open connection to N09 (the company database)
        '
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim ls_SQL As String

        Try
            ' Open Accounts file (or at least scan for the first account) and find standard register
            ls_SQL = "SELECT Id FROM aCkAct WHERE Status = 1 AND RecordType <> 1"
            lo_Cmd = New OleDb.OleDbCommand(ls_SQL, ao_Cnn)
            ' ExecuteScalar reads the first column of the first row, and with no ORDER BY the
            ' provider decides which matching row comes first. No rows gives Nothing, which
            ' CInt turns into 0. A DBNull Id throws and is caught as 0.
            FindCkAct = CInt(lo_Cmd.ExecuteScalar)

        Catch loException As Exception
            FindCkAct = 0
        End Try

    End Function

    ''' <summary>
    ''' Each piece carries its own trailing space (prefix, first, middle, initials) or leading
    ''' space (suffix), so the formats join pieces without separators. With First "Ann", Middle
    ''' "Beth" and Last "Cole", FirstMLast gives "Ann B. Cole". LastFM gives "Cole, A. B. " with
    ''' the trailing space kept, and FMLast_NoPunc gives "A B Cole".
    ''' </summary>
    Public Shared Function FormatName(ByVal ae_Format As cEnum.FormatName, ByVal as_First As String, ByVal as_Middle As String, ByVal as_Last As String _
        , Optional ByVal as_Prefix As String = "", Optional ByVal as_Suffix As String = "") As String
        ' This function always…
        '   Returns the first, middle, and last name according to ae_Format.
        '
        ' This function returns…
        '   (String) Full name
        '
        ' This function requires…
        '   ae_Format: A valid name format (from cEnum.vb)
        '
        Dim ls_first, ls_middle, ls_last As String
        Dim ls_f, ls_fm, ls_m, ls_mm, ls_prefix, ls_suffix As String

        ' Determine if we should have a prefix
        If as_Prefix = "" Then ls_prefix = "" Else ls_prefix = as_Prefix & " "

        ' Initials (and tempvariables for first, middle, last names)
        ls_first = as_First.Trim
        ' Trim runs on first, middle and last, so none of them may be Nothing. An empty or
        ' all-space name drops both its piece and its initial. A Nothing prefix or suffix
        ' compares equal to "" and is dropped.
        If ls_first.Length = 0 Then
            ls_first = ""
            ls_f = ""
            ls_fm = ""
        Else
            ls_first = as_First.Trim & " "
            ' ls_f carries a period ("F. ") and ls_fm does not ("F "); the _NoPunc formats use
            ' the second.
            ls_f = as_First.Trim.Substring(0, 1) & ". "
            ls_fm = as_First.Trim.Substring(0, 1) & " "
        End If

        ls_middle = as_Middle.Trim
        If ls_middle.Length = 0 Then
            ls_m = ""
            ls_middle = ""
            ls_mm = ""
        Else
            ls_m = as_Middle.Trim.Substring(0, 1) & ". "
            ls_middle = as_Middle.Trim & " "
            ls_mm = as_Middle.Trim.Substring(0, 1) & " "
        End If

        ls_last = as_Last.Trim

        ' Suffix
        If as_Suffix = "" Then
            ls_suffix = ""
        Else
            ls_suffix = " " & as_Suffix
        End If

        Select Case ae_Format
            Case cEnum.FormatName.LastF
                If ls_first.Trim = "" Then Return ls_last Else Return ls_last & ", " & ls_f
            Case cEnum.FormatName.LastFM
                ' Comma forms fall back to the bare last name when no first or middle piece
                ' exists, so no comma is left hanging.
                If (ls_first = "") And (ls_m = "") Then Return ls_last Else Return ls_last & ", " & ls_f & ls_m
            Case cEnum.FormatName.LastFirst
                If ls_first = "" Then Return ls_last Else Return ls_last & ", " & ls_first
            Case cEnum.FormatName.LastFirstM
                If (ls_first = "") And (ls_m = "") Then Return ls_last Else Return ls_last & ", " & ls_first & ls_m
            Case cEnum.FormatName.LastFirstMiddle
                If (ls_first = "") And (ls_middle = "") Then Return ls_last Else Return ls_last & ", " & ls_first & ls_middle
            Case cEnum.FormatName.LastSuffixFirstM
                If (ls_first = "") And (ls_m = "") Then Return ls_last & ls_suffix Else Return ls_last & ls_suffix & ", " & ls_first & ls_m
            Case cEnum.FormatName.LastSuffixFirstMiddle
                If (ls_first = "") And (ls_middle = "") Then Return ls_last & ls_suffix Else Return ls_last & ls_suffix & ", " & ls_first & ls_middle
            Case cEnum.FormatName.LastFirstNoComma
                If ls_first = "" Then Return ls_last Else Return ls_last & " " & ls_first

            ' Forms that start with the first name have no such fallback; they simply leave
            ' out empty pieces.
            Case cEnum.FormatName.FLast
                Return ls_f & ls_last
            Case cEnum.FormatName.FMLast
                Return ls_f & ls_m & ls_last
            Case cEnum.FormatName.FirstLast
                Return ls_first & ls_last
            Case cEnum.FormatName.FirstMLast
                Return ls_first & ls_m & ls_last
            Case cEnum.FormatName.FirstMiddleLast
                Return ls_first & ls_middle & ls_last
            Case cEnum.FormatName.FirstMiddleLastSuffix
                Return ls_first & ls_middle & ls_last & ls_suffix
            Case cEnum.FormatName.PrefixFirstMLastSuffix
                Return ls_prefix & ls_first & ls_m & ls_last & ls_suffix
            Case cEnum.FormatName.PrefixFirstMiddleLastSuffix
                Return ls_prefix & ls_first & ls_middle & ls_last & ls_suffix

            Case cEnum.FormatName.FMLast_NoPunc
                Return ls_fm & ls_mm & ls_last
            Case cEnum.FormatName.LastFirstM_NoPunc
                If (ls_first = "") And (ls_m = "") Then Return ls_last Else Return ls_last & " " & ls_first & ls_mm
            Case cEnum.FormatName.LastFM_NoPunc
                ' LastFM_NoPunc has no fallback either. With no first or middle name it
                ' returns the last name followed by a space.
                Return ls_last & " " & ls_fm & ls_mm
            Case cEnum.FormatName.LastFirst_NoPunc
                If ls_first = "" Then Return ls_last Else Return ls_last & " " & ls_first
            Case cEnum.FormatName.FLast_NoPunc
                Return ls_fm & ls_last

            Case Else
                ' An unknown format uses the LastFirstM layout.
                If (ls_first = "") And (ls_m = "") Then Return ls_last Else Return ls_last & ", " & ls_first & ls_m
        End Select

    End Function

    ''' <summary>
    ''' Blank returns "None" and any code not listed returns "NOSTATE", so callers can tell
    ''' blank input from an unknown code.
    ''' </summary>
    Public Shared Function StateName(ByVal as_Abbreviation As String) As String
        ' This function always…
        '   Returns the full state name
        '
        ' This function returns…
        '   (String) Name of the State
        '
        ' This function requires…
        '   as_abbreviation: the state abbreviation
        '

        Select Case as_Abbreviation
            Case "" : Return "None"
            Case "AE" : Return "Europe"
            Case "AL" : Return "Alabama"
            Case "AK" : Return "Alaska"
            Case "AP" : Return "Pacific"
            Case "AR" : Return "Arkansas"
            Case "AZ" : Return "Arizona"
            Case "CA" : Return "California"
            Case "CO" : Return "Colorado"
            Case "CT" : Return "Connecticut"
            Case "DC" : Return "District of Columbia"
            Case "DE" : Return "Delaware"
            Case "FL" : Return "Florida"
            Case "GA" : Return "Georgia"
            Case "HI" : Return "Hawaii"
            Case "IA" : Return "Iowa"
            Case "ID" : Return "Idaho"
            Case "IL" : Return "Illinois"
            Case "IN" : Return "Indiana"
            Case "KS" : Return "Kansas"
            Case "KY" : Return "Kentucky"
            Case "LA" : Return "Louisiana"
            Case "MA" : Return "Massachusetts"
            Case "MD" : Return "Maryland"
            Case "ME" : Return "Maine"
            Case "MI" : Return "Michigan"
            Case "MN" : Return "Minnesota"
            Case "MO" : Return "Missouri"
            Case "MS" : Return "Mississippi"
            Case "MT" : Return "Montana"
            Case "NC" : Return "North Carolina"
            Case "ND" : Return "North Dakota"
            Case "NE" : Return "Nebraska"
            Case "NH" : Return "New Hampshire"
            Case "NJ" : Return "New Jersey"
            Case "NM" : Return "New Mexico"
            Case "NV" : Return "Nevada"
            Case "NY" : Return "New York"
            Case "OH" : Return "Ohio"
            Case "OK" : Return "Oklahoma"
            Case "OR" : Return "Oregon"
            Case "PA" : Return "Pennsylvania"
            Case "PR" : Return "Puerto Rico"
            Case "RI" : Return "Rhode Island"
            Case "SC" : Return "South Carolina"
            Case "SD" : Return "South Dakota"
            Case "TN" : Return "Tennessee"
            Case "TX" : Return "Texas"
            Case "UT" : Return "Utah"
            Case "VA" : Return "Virginia"
            Case "VI" : Return "Virgin Islands"
            Case "VT" : Return "Vermont"
            Case "WA" : Return "Washington"
            Case "WI" : Return "Wisconsin"
            Case "WV" : Return "West Virginia"
            Case "WY" : Return "Wyoming"
            Case "MU" : Return "Multiple States"
            Case "AB" : Return "Alberta"
            Case "BC" : Return "British Columbia"
            Case "MB" : Return "Manitoba"
            Case "NB" : Return "New Brunswick"
            Case "NF" : Return "Newfoundland & Labrador"
            Case "NN" : Return "Nunavut"
            Case "NS" : Return "Nova Scotia"
            Case "NT" : Return "Northwest Territories"
            Case "ON" : Return "Ontario"
            Case "PE" : Return "Prince Edward Island"
            Case "QC" : Return "Quebec"
            Case "SK" : Return "Saskatchewan"
            Case "YT" : Return "Yukon Territory"
            Case "ZZ" : Return "Outside Canada"

            Case Else : Return "NOSTATE"
        End Select

    End Function

#End Region

#Region "General Calculations"

    ''' <summary>
    ''' Every Id in aCoDed must map to a hex digit inside as_Flags. An eight-character string
    ''' covers Ids 0-31, and a larger Id makes BitSet or BitReset throw. Bits whose Id is not in
    ''' the table keep their incoming value.
    ''' </summary>
    Public Shared Function SetFlags(ByRef ao_CNN As OleDb.OleDbConnection, ByVal as_Flags As String, ByVal ai_Pattern As Integer) As String
        ' This function always…
        '   Sets the flag for each Security that matches the passed pattern
        '
        ' This function returns…
        '   (String) as_Flags, with flags set for the specified pattern
        '
        ' This function requires…
        '   ao_Cnn: An open connection to NOW (SRTA.dbc)
        '   as_Flags: A String with each bit set per the passed pattern
        '   ai_Pattern: An Integer pattern to match
        '
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader
        Dim ls_Flags As String

        ls_Flags = as_Flags

        lo_Cmd = New OleDb.OleDbCommand("SELECT Id,PatternType FROM aCoDed;", ao_CNN)
        lo_Reader = lo_Cmd.ExecuteReader
        Try
            While lo_Reader.Read()
                ' A row is switched on when its PatternType shares any bit with ai_Pattern.
                ' PatternType 6 is set against pattern 2 and cleared against pattern 1.
                If (CInt(lo_Reader.Item("PatternType")) And ai_Pattern) <> 0 Then
                    ls_Flags = cGen.BitSet(ls_Flags, CInt(lo_Reader.Item("Id")))
                Else
                    ls_Flags = cGen.BitReset(ls_Flags, CInt(lo_Reader.Item("Id")))
                End If
            End While
        Finally
            lo_Reader.Close()
        End Try

        Return (ls_Flags)

    End Function

#End Region

#Region "String Formatting"

    ''' <summary>
    ''' Only a space starts a new word, and only the first letter of each word changes; the
    ''' other letters keep their case. "  new york-city mcDONALD " becomes "New York-city
    ''' McDONALD".
    ''' </summary>
    Public Shared Function ProperNoun(ByVal as_String As String) As String
        ' This function always…
        '   Gets rid of leading and trailing spaces
        '   Capitalizes the first letter or every word in as_String
        '
        ' This function returns…
        '   (String) as_String
        '
        ' This function requires…
        '   as_String: The name of the string to format
        '
        Dim li_Counter As Integer
        Dim lb_New As Boolean = True

        ' Trim spaces
        as_String = as_String.Trim()

        ' Capitalize
        For li_Counter = 1 To as_String.Length
            If lb_New Then
                Mid(as_String, li_Counter, 1) = Mid(as_String, li_Counter, 1).ToUpper()
                lb_New = False
            End If

            If Mid(as_String, li_Counter, 1) = " " Then lb_New = True
        Next

        Return as_String
    End Function

    ''' <summary>
    ''' Drops one character at a time from the end until the measured width fits, and adds no
    ''' ellipsis. Each pass measures the whole remaining string again, and text that already
    ''' fits is returned unchanged.
    ''' </summary>
    Public Shared Function TruncateString(ByVal as_Text As String, ByVal ar_Length As Single _
        , ByVal ao_Graphics As System.Drawing.Graphics, ByVal ao_Font As Font) As String
        ' This function always…
        '   Truncates as_Text until it fits within ar_Length
        '
        ' This function returns…
        '   (String) as_Text truncated
        '
        ' This function requires…
        '   as_Text: String to truncate
        '   ar_Length: Length as_Text cannot exceed
        '   ao_Graphics: The calling forms Graphics object
        '   ao_Font: The displayed font
        '
        Dim ls_string As String

        ' Initialize
        ls_string = as_Text

        ' Loop until the String is short enough
        Do While (ao_Graphics.MeasureString(ls_string, ao_Font).Width > ar_Length)
            ls_string = ls_string.Substring(0, ls_string.Length - 1)
        Loop

        Return ls_string
    End Function

#End Region

#Region "State Calculations"

    ''' <summary>
    ''' Returns the 1-based position of the code in the packed list below, so "AL" gives 1 and
    ''' "AK" gives 2. A code that is not listed falls out of the loop and returns the function
    ''' default, 0. The list has its own order and holds no AE, AP, MU or Canadian codes.
    ''' </summary>
    Public Shared Function StatePosition(ByVal as_StateAbbreviation As String) As Integer
        ' This function always…
        '   Returns the position in the StateNames array of the state
        '
        ' This function returns…
        '   (Integer) Position in subscript
        '
        ' This function requires…
        '   as_StateAbbreviation: The two-letter state code
        '
        Dim li_Counter As Integer
        Dim ls_states As String = _
            "ALAKARAZCACOCTDCDEFLGAHIIAIDILINKSKYLAMAMDMEMIMNMOMSMTNENHNJNMNYNCNDNVOKOHORPRPARISCSDTXTNUTVAVIVTWAWIWVWY"

        ' Stepping by two keeps the comparison on pair boundaries. Letters spanning two
        ' entries, such as the "LA" formed by "AL" and "AK", never match.
        For li_Counter = 1 To Len(ls_states) Step 2
            If Mid(ls_states, li_Counter, 2) = as_StateAbbreviation Then
                ' li_Counter is odd here, so (li_Counter - 1) / 2 is a whole number; character
                ' 3 gives position 2.
                Return CInt((li_Counter - 1) / 2) + 1
            End If
        Next

    End Function

    ''' <summary>
    ''' Entries start at index 1, and index 0 is left Nothing; each entry reads "AL Alabama".
    ''' IncludeUS gives 55 entries, IncludeUSPlusMU 56, IncludeCanada 14, and IncludeAll 69
    ''' without MU. Any other style returns the 56-slot array with every element Nothing.
    ''' </summary>
    Public Shared Function StateNames(ByVal ae_Style As cEnum.StateSet) As String()
        ' This function creates a string array containing state abbreviations.  The
        '   array includes the full state name, too, suitable for displaying to the user.
        '
        ' This function returns…
        '   (String()) Array populated with abbreviations and names
        '
        ' This function requires...
        '   ae_Style: A StateStyles value, such as cEnum.StateSet.IncludeUS
        '
        Dim li_StateSetCount, li_Counter As Integer

        ' Initialize
        li_StateSetCount = 0
        Dim ls_States(55) As String

        ' Load "standard" US states (option for multiple states) if required...
        If (ae_Style = cEnum.StateSet.IncludeUS) Or (ae_Style = cEnum.StateSet.IncludeUSPlusMU) Or (ae_Style = cEnum.StateSet.IncludeAll) Then
            ls_States(1) = "AE"
            ls_States(2) = "AL"
            ls_States(3) = "AK"
            ls_States(4) = "AP"
            ls_States(5) = "AR"
            ls_States(6) = "AZ"
            ls_States(7) = "CA"
            ls_States(8) = "CO"
            ls_States(9) = "CT"
            ls_States(10) = "DC"
            ls_States(11) = "DE"
            ls_States(12) = "FL"
            ls_States(13) = "GA"
            ls_States(14) = "HI"
            ls_States(15) = "IA"
            ls_States(16) = "ID"
            ls_States(17) = "IL"
            ls_States(18) = "IN"
            ls_States(19) = "KS"
            ls_States(20) = "KY"
            ls_States(21) = "LA"
            ls_States(22) = "MA"
            ls_States(23) = "MD"
            ls_States(24) = "ME"
            ls_States(25) = "MI"
            ls_States(26) = "MN"
            ls_States(27) = "MO"
            ls_States(28) = "MS"
            ls_States(29) = "MT"
            ls_States(30) = "NC"
            ls_States(31) = "ND"
            ls_States(32) = "NE"
            ls_States(33) = "NH"
            ls_States(34) = "NJ"
            ls_States(35) = "NM"
            ls_States(36) = "NV"
            ls_States(37) = "NY"
            ls_States(38) = "OH"
            ls_States(39) = "OK"
            ls_States(40) = "OR"
            ls_States(41) = "PA"
            ls_States(42) = "PR"
            ls_States(43) = "RI"
            ls_States(44) = "SC"
            ls_States(45) = "SD"
            ls_States(46) = "TN"
            ls_States(47) = "TX"
            ls_States(48) = "UT"
            ls_States(49) = "VA"
            ls_States(50) = "VI"
            ls_States(51) = "VT"
            ls_States(52) = "WA"
            ls_States(53) = "WI"
            ls_States(54) = "WV"
            ls_States(55) = "WY"
            li_StateSetCount = 55

            ' Add the option for multiple states if requested
            If ae_Style = cEnum.StateSet.IncludeUSPlusMU Then
                ReDim Preserve ls_States(56)
                ls_States(56) = "MU"
                li_StateSetCount = 56
            End If

        End If

        ' Add Canadian provinces if required…
        If (ae_Style = cEnum.StateSet.IncludeCanada) Or (ae_Style = cEnum.StateSet.IncludeAll) Then
            ' ReDim Preserve sizes the array to the count so far plus 14. For IncludeCanada
            ' alone, the 56-slot array shrinks to 15 slots with the provinces at 1-14.
            ReDim Preserve ls_States(li_StateSetCount + 14)
            ls_States(li_StateSetCount + 1) = "AB"
            ls_States(li_StateSetCount + 2) = "BC"
            ls_States(li_StateSetCount + 3) = "MB"
            ls_States(li_StateSetCount + 4) = "NB"
            ls_States(li_StateSetCount + 5) = "NF"
            ls_States(li_StateSetCount + 6) = "NN"
            ls_States(li_StateSetCount + 7) = "NS"
            ls_States(li_StateSetCount + 8) = "NT"
            ls_States(li_StateSetCount + 9) = "ON"
            ls_States(li_StateSetCount + 10) = "PE"
            ls_States(li_StateSetCount + 11) = "QC"
            ls_States(li_StateSetCount + 12) = "SK"
            ls_States(li_StateSetCount + 13) = "YT"
            ls_States(li_StateSetCount + 14) = "ZZ"
            li_StateSetCount += 14
        End If

        ' Add the descriptive names
        For li_Counter = 1 To li_StateSetCount
            ' Runs after all codes are placed, so StateName sees the bare code before the name
            ' is appended.
            ls_States(li_Counter) = ls_States(li_Counter) & " " & StateName(ls_States(li_Counter))
        Next

        Return ls_States
    End Function

#End Region

#Region "Program Calculations"

    ''' <summary>
    ''' Every NT major version 6, whatever its minor number, reports "Windows Vista", and any
    ''' higher major version reports "Unknown".
    ''' </summary>
    Public Shared Function GetOSVersion() As String
        ' This function always…
        '   Returns the name of the operating system
        '
        ' This function returns...
        '   (String) Name of operating system
        '
        Select Case Environment.OSVersion.Platform
            Case PlatformID.Win32S
                Return "Win 3.1"
            Case PlatformID.Win32Windows
                Select Case Environment.OSVersion.Version.Minor
                    Case 0 : Return "Windows 95"
                    Case 10 : Return "Windows 98"
                    Case 90 : Return "Windows ME"
                    Case Else : Return "Unknown"
                End Select
            Case PlatformID.Win32NT
                Select Case Environment.OSVersion.Version.Major
                    Case 3 : Return "Windows NT 3.51"
                    Case 4 : Return "Windows NT 4.0"
                    Case 5
                        Select Case Environment.OSVersion.Version.Minor
                            Case 0 : Return "Windows 2000"
                            Case 1 : Return "Windows XP"
                            Case 2 : Return "Windows 2003"
                            Case Else : Return "Unknown"
                        End Select
                    Case 6 : Return "Windows Vista"
                    Case Else : Return "Unknown"
                End Select
            Case PlatformID.WinCE : Return "Windows CE"
            Case Else : Return "Unknown"
        End Select

    End Function

#End Region

#Region "Encryption"
    ''' <summary>
    ''' Upper-cases the text, then adds 1, 2, 3, 4 in rotation to each character code. Results
    ''' from 58 to 64 move up by 7 into the letters, and results above 90 wrap down by 43. "AB"
    ''' becomes "BD", and "ZZ" becomes "01" because 91 and 92 wrap to 48 and 49. The same letter
    ''' encodes differently at different positions.
    ''' </summary>
    Public Shared Function EncryptString(ByVal as_String As String) As String
        Dim li_Count, li_Add, li_ToAdd As Integer
        Dim ls_NewString As String

        ls_NewString = ""
        as_String = UCase(as_String)
        For li_Count = 1 To Len(as_String)
            li_Add = Asc(Mid(as_String, li_Count, 1))
            li_ToAdd = CInt(Mid("1234", ((li_Count - 1) Mod 4) + 1, 1))
            li_Add += li_ToAdd
            ' The 58-64 test runs before the wrap, so a value that wraps is not tested against
            ' that range again.
            If (li_Add > 57) And (li_Add < 65) Then li_Add += 7
            If li_Add > 90 Then li_Add -= 43
            ls_NewString = ls_NewString & Chr(li_Add)
        Next

        Return ls_NewString
    End Function

#End Region

#Region "File and Directory Checking A"

    ''' <summary>
    ''' Returns True when the folder exists, or when the user agrees to create it and creation
    ''' succeeds. Declining the prompt leaves the Try and returns the default False with no
    ''' message. A path that DirectoryInfo rejects also returns False without a message.
    ''' CreateDirectory builds any missing parent folders as well.
    ''' </summary>
    Public Shared Function CheckDir(ByVal as_DirPath As String) As Boolean
        ' This function always…
        '   Checks for a valid directory, displaying an appropriate message if not good
        '
        ' This function returns…
        '   (Boolean) TRUE if directory is OK, FALSE if directory choice should be re-done
        '
        ' This function requires…
        '   as_DirPath: Path to the directory
        '
        Try
            ' See if we got a valid directory
            Dim DirInfo As New IO.DirectoryInfo(as_DirPath)
            If DirInfo.Exists Then Return True

            ' Ask if we should create the folder
            If MessageBox.Show("The folder you specified doesn't exist.  Do you want to create it?" _
                , "Folder Doesn't Exist", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                ' Create the folder and return true if we made it
                Try
                    IO.Directory.CreateDirectory(as_DirPath)
                    Return True
                Catch loException As Exception
                    MessageBox.Show("Can't create folder", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End Try
            End If

        Catch loException As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Help Calculations"

    ''' <summary>
    ''' Expects N09.chm in the application's startup folder and opens the page named after the
    ''' topic, so topic "Setup" becomes N09.chm::/Setup.htm.
    ''' </summary>
    Public Shared Sub ShowHelpTopic(ByVal ao_Form As Form, ByVal as_Topic As String)
        ' This function always…
        '   Opens the Help Topic specified
        '
        ' This function returns…
        '   (Nothing)
        '
        ' This function requires…
        '   ao_Form: The calling form for this routine
        '   as_Topic: The name of the topic to display (without extension or path)
        '
        Dim ls_HelpFileName, ls_HelpTopicName As String

        ' Make help topic name and open file name
        ls_HelpFileName = Application.StartupPath & "\N09.chm"
        ls_HelpTopicName = "N09.chm::/" & as_Topic & ".htm"

        ' Show the help file
        Help.ShowHelp(ao_Form, ls_HelpFileName, HelpNavigator.Topic, ls_HelpTopicName)
    End Sub

#End Region

#Region "Font Calculations"

    ''' <summary>
    ''' Produces the font name, style and size, such as "..., Bold, 10 Point"; underline and
    ''' strikeout are not described. Without fractional sizes, CInt rounds half to even, so 8.5
    ''' gives 8 and 9.5 gives 10.
    ''' </summary>
    Public Shared Function FontDescription(ByVal ao_Font As Font, Optional ByVal ab_AllowFractionalSize As Boolean = False) As String
        ' This function always…
        '   Returns a String containing the name, style, and size of the font
        '
        ' This function returns…
        '   (String) Font Description
        '
        ' This function requires…
        '   ao_Font: Font object to analyze
        '   ab_AllowFractionalSize: A Boolean value that determines whether we change font size value to Integer or not
        '
        Dim ls_Description As String

        ' Initialize
        ls_Description = ao_Font.Name & ", "

        ' Add style
        If Not ao_Font.Bold And Not ao_Font.Italic Then
            ls_Description &= "Regular"
        ElseIf ao_Font.Bold And Not ao_Font.Italic Then
            ls_Description &= "Bold"
        ElseIf Not ao_Font.Bold And ao_Font.Italic Then
            ls_Description &= "Italic"
        Else
            ls_Description &= "Bold Italic"
        End If

        ' Add size
        ls_Description &= ", "
        If ab_AllowFractionalSize Then
            ' Single.ToString uses the current culture, so a fractional size may print with a
            ' comma.
            ls_Description &= ao_Font.Size.ToString
        Else
            ls_Description &= CInt(ao_Font.Size).ToString
        End If
        Return ls_Description & " Point"

    End Function

#End Region

#Region "SQL Calculations B"

    ''' <summary>
    ''' Opens ao_CmnCNN itself, so the connection must be closed on entry or Open throws; it is
    ''' closed again before returning. Each row becomes a cListItem built from Title, IsMICR,
    ''' HasMessage and Id, in that argument order.
    ''' </summary>
    Public Shared Function StyleNames(ByVal ao_CmnCNN As Data.OleDb.OleDbConnection _
        , Optional ByVal ab_IncludeHidden As Boolean = True) As ArrayList
        ' This function always…
        '   Creates an ArrayList containing the style names and a reference to the Id
        '   Function does not lock
        '
        ' This function returns…
        '   (ArrayList) ArrayList of cListItem
        '
        ' This function requires…
        '   ao_CmnCNN: Connection to cmn09.dbc (opened and closed here)
        '   ab_IncludeHidden: (Optional) Include custom check styles, too?  (Default = True)
        '
        Dim loStyle As OleDb.OleDbCommand
        Dim loReader As OleDb.OleDbDataReader = Nothing
        Dim lo_lst As ArrayList
        Dim ls_sql As String

        ' Initialize
        lo_lst = New ArrayList
        ao_CmnCNN.Open()

        Try
            ' Loop through the styles
            loStyle = New OleDb.OleDbCommand
            loStyle.Connection = ao_CmnCNN
            ls_sql = "SELECT Id, Title, IsMICR, HasMessage FROM aCkStyle"
            ' Hidden styles are left out by excluding RecordType 1 rows.
            If ab_IncludeHidden = False Then ls_sql &= " WHERE RecordType<>1"
            loStyle.CommandText = ls_sql
            loReader = loStyle.ExecuteReader
            While loReader.Read
                ' None of the four columns may be DBNull, because CType throws on a null value.
                lo_lst.Add(New cListItem(CType(loReader.Item("Title"), String), CType(loReader.Item("IsMicr"), Boolean), CType(loReader.Item("HasMessage"), Boolean), CType(loReader.Item("Id"), Integer)))
            End While
        Finally
            If loReader IsNot Nothing AndAlso Not loReader.IsClosed Then loReader.Close()

            ' Close Shared Connection
            If ao_CmnCNN.State = ConnectionState.Open Then ao_CmnCNN.Close()
        End Try

        Return (lo_lst)

    End Function

#End Region

#Region "Resource Calculations"

    ''' <summary>
    ''' Months 1-12 map to quarters 0-3, so month 5 gives 1. A month outside 1-12 matches no
    ''' case and returns the Byte default, 0.
    ''' </summary>
    Public Shared Function Quarter(ByVal ai_Month As Integer) As Byte
        ' This function always…
        '   Converts an Integer month (1-12) to a Byte quarter (0-3)
        '
        ' This function returns…
        '   (Byte) Integer value of the month
        '
        ' This function requires…
        '   ai_Month: Integer representing the month
        '

        Select Case ai_Month
            Case 1, 2, 3 : Return CByte(cEnum.Quarter.First)
            Case 4, 5, 6 : Return CByte(cEnum.Quarter.Second)
            Case 7, 8, 9 : Return CByte(cEnum.Quarter.Third)
            Case 10, 11, 12 : Return CByte(cEnum.Quarter.Fourth)
        End Select

    End Function

    ''' <summary>
    ''' Quarters are numbered 0-3, with 4 meaning the whole year; any other value gives an empty
    ''' string.
    ''' </summary>
    Public Shared Function QuarterAsString(ByVal ai_Quarter As Integer) As String
        ' This function always…
        '   Converts a cEnum.Quarter value into a formatted string
        '
        ' This function returns…
        '   (String) Formatted string representing the quarter
        '
        ' This function requires…
        '   ai_Quarter: Integer value of the quarter
        '
        Select Case ai_Quarter
            Case 0 : Return "1st Quarter"
            Case 1 : Return "2nd Quarter"
            Case 2 : Return "3rd Quarter"
            Case 3 : Return "4th Quarter"
            Case 4 : Return "Annual"
            Case Else : Return ""
        End Select

    End Function

#End Region

#Region "Resource Calculations B"

    Public Shared Function TimeStamp() As String
        ' This function always…
        '   Creates an XML-friendly time stamp from the current time in the following format:
        '   "2008-06-13T13:55:37-06:00"
        '
        ' This function returns…
        '   (String) Time stamp
        '
        ' This function requires…
        '   (Nothing)
        '
        Dim lo_ServerTimeZone As TimeZone
        Dim lo_ServerOffset As TimeSpan

        lo_ServerTimeZone = TimeZone.CurrentTimeZone
        lo_ServerOffset = lo_ServerTimeZone.GetUtcOffset(Now)

        ' The T is escaped so Format does not read it as a pattern letter. The offset is
        ' written as a sign, two-digit hours, a colon and two-digit minutes, such as -06:00.
        Return (Format(Now, "yyyy-MM-dd\THH:mm:ss") & CStr(IIf(lo_ServerOffset.Ticks < 0, "-", "+")) _
            & Format(Math.Abs(lo_ServerOffset.Hours), "00") & ":" & Format(Math.Abs(lo_ServerOffset.Minutes), "00"))
    End Function

    ''' <summary>
    ''' Bits 1-12 stand for months 1-12 in the four-digit hex mask, and bit 0 and bits 13-15
    ''' stay on from the "FFFF" start. A month counts when the hire date is on or before its
    ''' 12th day. It drops out when the termination date falls before its 12th day. For example,
    ''' hired after the 12th of month 3 and terminated before the 12th of month 9 of the same
    ''' year leaves months 4-8 on and gives "1F1E".
    ''' </summary>
    Public Shared Function MonthlyEmploymentStatus(ByVal ad_DateHired As Date, ByVal ab_IsTerminated As Boolean, ByVal ad_DateTerminated As Date) As String
        ' This function always…
        '   Creates a string that indicates the employment status for the year
        '
        ' This function returns…
        '   (String) Employment status flags, one bit per month
        '
        ' This function requires…
        '   ad_DateHired: Date employee was hired
        '   ab_IsTerminated: Is the employee terminated?
        '   ad_DateTerminated: Date employee was terminated (if IsTerminated = True)
        '
        Dim li_Counter As Integer
        Dim ls_Status As String

        ' Initialize the string
        ls_Status = "FFFF"

        ' First loop through the months and determine if we are hired yet
        For li_Counter = 1 To 12
            If ad_DateHired <= New Date(2009, li_Counter, 12) Then
                ls_Status = cGen.BitSet(ls_Status, li_Counter)
            Else
                ls_Status = cGen.BitReset(ls_Status, li_Counter)
            End If
        Next

        ' Now loop through the months and determine if we have been terminated
        If ab_IsTerminated And (ad_DateTerminated <> #1/1/1753#) Then
            For li_Counter = 1 To 12
                If ad_DateTerminated < New Date(2009, li_Counter, 12) Then
                    ls_Status = cGen.BitReset(ls_Status, li_Counter)
                End If
            Next
        End If

        ' Return the status
        Return ls_Status

    End Function

    ''' <summary>
    ''' Gives the position of a month within its quarter, 0-2, so month 5 gives 1. A month
    ''' outside 1-12 returns the default, 0.
    ''' </summary>
    Public Shared Function MonthInQuarter(ByVal ai_Month As Integer) As Integer
        ' This function always…
        '   Returns a value for which column the month should appear in the highest form
        '
        ' This function returns…
        '   (Integer) Value indicating the column
        '
        ' This function requires…
        '   ai_Month: Integer representing the month 1-12
        '
        Select Case ai_Month
            Case 1, 4, 7, 10 : Return 0
            Case 2, 5, 8, 11 : Return 1
            Case 3, 6, 9, 12 : Return 2
        End Select
    End Function

    Public Shared Function MonthsAsString(ByVal ai_Month As Integer) As String
        ' This function always…
        '   Converts an Integer representing the month to a string
        '
        ' This function returns…
        '   (String) Formatted string representing the month
        '
        ' This function requires…
        '   ai_Month: Month to convert
        '
        Select Case ai_Month
            Case 1 : Return "January"
            Case 2 : Return "February"
            Case 3 : Return "March"
            Case 4 : Return "April"
            Case 5 : Return "May"
            Case 6 : Return "June"
            Case 7 : Return "July"
            Case 8 : Return "August"
            Case 9 : Return "September"
            Case 10 : Return "October"
            Case 11 : Return "November"
            Case 12 : Return "December"
            Case Else : Return ""
        End Select
    End Function

    Public Shared Function MonthsAsString3(ByVal ai_Month As Integer) As String
        ' This function always…
        '   Converts an Integer representing the month to a string
        '
        ' This function returns…
        '   (String) Formatted string representing the month
        '
        ' This function requires…
        '   ai_Month: Month to convert
        '
        Select Case ai_Month
            Case 1 : Return "Jan"
            Case 2 : Return "Feb"
            Case 3 : Return "Mar"
            Case 4 : Return "Apr"
            Case 5 : Return "May"
            Case 6 : Return "Jun"
            Case 7 : Return "Jul"
            Case 8 : Return "Aug"
            Case 9 : Return "Sep"
            Case 10 : Return "Oct"
            Case 11 : Return "Nov"
            Case 12 : Return "Dec"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Short form of QuarterAsString, using the same 0-4 numbering.
    ''' </summary>
    Public Shared Function QuarterAsString3(ByVal ai_Quarter As Integer) As String
        ' This function always…
        '   Converts a cEnum.Quarter value into a formatted string
        '
        ' This function returns…
        '   (String) Formatted string representing the quarter
        '
        ' This function requires…
        '   ai_Quarter: Integer value of the quarter
        '
        Select Case ai_Quarter
            Case 0 : Return "1st"
            Case 1 : Return "2nd"
            Case 2 : Return "3rd"
            Case 3 : Return "4th"
            Case 4 : Return "Ann"
            Case Else : Return ""
        End Select

    End Function

#End Region

#Region "Terms to Date A"

    Public Shared Function DateToMonthString(ByVal ad_Date As DateTime) As String
        ' This function always…
        '   Returns the month of the date as a string, followed by the year
        '
        ' This function returns…
        '   (String) Month and year
        '
        ' This function requires…
        '   ad_Date: Date to convert
        '
        Select Case Month(ad_Date)
            Case 1 : Return "January 2009"
            Case 2 : Return "February 2009"
            Case 3 : Return "March 2009"
            Case 4 : Return "April 2009"
            Case 5 : Return "May 2009"
            Case 6 : Return "June 2009"
            Case 7 : Return "July 2009"
            Case 8 : Return "August 2009"
            Case 9 : Return "September 2009"
            Case 10 : Return "October 2009"
            Case 11 : Return "November 2009"
            Case 12 : Return "December 2009"
            Case Else : Return ""
        End Select
    End Function

    Public Shared Function DateToQuarterString(ByVal ad_date As Date) As String
        ' This funciton always…
        '    Converts the date into a quarter and and returns a string
        '
        ' This function returns…
        '   (String) Converted date
        '
        ' This function requires…
        '   ad_date: The date to convert
        '
        Select Case Month(ad_date)
            Case 1, 2, 3 : Return "1st Quarter 2009"
            Case 4, 5, 6 : Return "2nd Quarter 2009"
            Case 7, 8, 9 : Return "3rd Quarter 2009"
            Case Else : Return "4th Quarter 2009"
        End Select

    End Function

    Public Shared Function FirstDateOfMonth(ByVal ai_Month As Integer) As Date
        ' This function always…
        '   Returns the first date in the passed month
        '
        ' This function returns…
        '   (Date) First date
        '
        ' This function requires…
        '   ai_Month: Integer representing the month
        '
        Select Case ai_Month
            Case 1 : Return #1/1/2009#
            Case 2 : Return #2/1/2009#
            Case 3 : Return #3/1/2009#
            Case 4 : Return #4/1/2009#
            Case 5 : Return #5/1/2009#
            Case 6 : Return #6/1/2009#
            Case 7 : Return #7/1/2009#
            Case 8 : Return #8/1/2009#
            Case 9 : Return #9/1/2009#
            Case 10 : Return #10/1/2009#
            Case 11 : Return #11/1/2009#
            Case 12 : Return #12/1/2009#
            ' Months outside 1-12 get the first day of month 1.
            Case Else : Return #1/1/2009#
        End Select
    End Function

    Public Shared Function LastDateOfMonth(ByVal ai_month As Integer) As Date
        ' This function always…
        '   Returns the last date in the passed month
        '
        ' This function returns…
        '   (Date) Last date
        '
        ' This function requires…
        '   ai_Month: Integer representing the month
        '
        Select Case ai_month
            Case 1 : Return #1/31/2009#
            Case 2
                If (CInt("09") Mod 4) = 0 Then
                    Return CDate("02/29/2009")
                Else
                    Return #2/28/2009#
                End If
            Case 3 : Return #3/31/2009#
            Case 4 : Return #4/30/2009#
            Case 5 : Return #5/31/2009#
            Case 6 : Return #6/30/2009#
            Case 7 : Return #7/31/2009#
            Case 8 : Return #8/31/2009#
            Case 9 : Return #9/30/2009#
            Case 10 : Return #10/31/2009#
            Case 11 : Return #11/30/2009#
            Case 12 : Return #12/31/2009#
            ' Months outside 1-12 get the last day of month 12.
            Case Else : Return #12/31/2009#
        End Select

    End Function

    ''' <summary>
    ''' Unlike the Integer overload, this one takes the year from ad_Date.
    ''' </summary>
    Public Shared Function LastDateOfMonth(ByVal ad_Date As Date) As Date
        ' This function always…
        '   Returns the last date in the passed date's month
        '
        ' This function returns…
        '   (Date) Last date
        '
        ' This function requires…
        '   ad_Date: The date's month to find the last date of
        '
        Dim ls_year As String

        ls_year = CStr(ad_Date.Year)

        Select Case ad_Date.Month
            Case 1 : Return New Date(ad_Date.Year, 1, 31)
            Case 2
                If (CInt(ls_year.Substring(2, 2)) Mod 4) = 0 Then
                    Return New Date(ad_Date.Year, 2, 29)
                Else
                    Return New Date(ad_Date.Year, 2, 28)
                End If
            Case 3 : Return New Date(ad_Date.Year, 3, 31)
            Case 4 : Return New Date(ad_Date.Year, 4, 30)
            Case 5 : Return New Date(ad_Date.Year, 5, 31)
            Case 6 : Return New Date(ad_Date.Year, 6, 30)
            Case 7 : Return New Date(ad_Date.Year, 7, 31)
            Case 8 : Return New Date(ad_Date.Year, 8, 31)
            Case 9 : Return New Date(ad_Date.Year, 9, 30)
            Case 10 : Return New Date(ad_Date.Year, 10, 31)
            Case 11 : Return New Date(ad_Date.Year, 11, 30)
            Case 12 : Return New Date(ad_Date.Year, 12, 31)
            Case Else : Return New Date(ad_Date.Year, 12, 31)
        End Select

    End Function

    Public Shared Function FirstDateOfQuarter(ByVal ai_Quarter As Integer) As Date
        ' This function always…
        '   Returns the first date in the passed quarter
        '
        ' This function returns…
        '   (Date) First date
        '
        ' This function requires…
        '   ai_Quarter: Integer representing the quarter
        '
        Select Case ai_Quarter
            Case 0 : Return #1/1/2009#
            Case 1 : Return #4/1/2009#
            Case 2 : Return #7/1/2009#
            Case 3 : Return #10/1/2009#
            ' Quarters outside 0-3 get the first quarter's start date.
            Case Else : Return #1/1/2009#
        End Select

    End Function

    ''' <summary>
    ''' Maps quarter 0-3 to its first month, so quarter 2 gives 7. There is no range check, so
    ''' quarter 4 gives 13.
    ''' </summary>
    Public Shared Function FirstMonthOfQuarter(ByVal ai_Quarter As Integer) As Integer
        ' This function always…
        '   Returns the first month in the passed quarter
        '
        ' This function returns…
        '   (Integer) First month
        '
        ' This function requires…
        '   ai_Quarter: Integer representing the quarter
        '
        Return CInt((ai_Quarter * 3) + 1)
    End Function

    Public Shared Function LastDateOfQuarter(ByVal ai_Quarter As Integer) As Date
        ' This function always…
        '   Returns the last date in the passed quarter
        '
        ' This function returns…
        '   (Date) Last date
        '
        ' This function requires…
        '   ai_Quarter: Integer representing the quarter
        '
        Select Case ai_Quarter
            Case 0 : Return #3/31/2009#
            Case 1 : Return #6/30/2009#
            Case 2 : Return #9/30/2009#
            Case 3 : Return #12/31/2009#
            ' Quarters outside 0-3 get the fourth quarter's end date.
            Case Else : Return #12/31/2009#
        End Select

    End Function

    Public Shared Function DueDateOfQuarter(ByVal ai_Quarter As Integer) As Date
        ' This function always…
        '   Returns the due date for the passed quarter
        '
        ' This function returns…
        '   (Date) Due date
        '
        ' This function requires…
        '   ai_Quarter: Integer representing the quarter
        '
        Select Case ai_Quarter
            Case 0 : Return #4/30/2009#
            Case 1 : Return #7/31/2009#
            Case 2 : Return #10/31/2009#
            ' The fourth quarter's due date falls in January of the following year.
            Case 3 : Return New Date(CInt("2009") + 1, 1, 31)
            ' Quarters outside 0-3 get the first quarter's due date.
            Case Else : Return #4/30/2009#
        End Select

    End Function

    ''' <summary>
    ''' Quarter 2 gives 9. There is no range check, so quarter 4 gives 15.
    ''' </summary>
    Public Shared Function LastMonthOfQuarter(ByVal ai_Quarter As Integer) As Integer
        ' This function always…
        '   Returns the last month in the passed quarter
        '
        ' This function returns…
        '   (Integer) Last month
        '
        ' This function requires…
        '   ai_Quarter: Integer representing the quarter
        '
        Return CInt((ai_Quarter * 3) + 3)
    End Function

    ''' <summary>
    ''' A month outside the quarter leaves the function value at its default, False; only Case
    ''' Else returns explicitly.
    ''' </summary>
    Public Shared Function IsMonthInQuarter(ByVal ai_Month As Integer, ByVal ai_Quarter As Integer) As Boolean
        ' This function always…
        '   Returns TRUE if the month (1-12) is in the quarter (0-3)
        '
        ' This function returns...
        '   (Boolean) TRUE if in quarter, else FALSE
        '
        ' This function requires...
        '   ai_Month: Integer for the month (1-12)
        '   ai_Quarter: Integer for the quarter (0-3)
        '
        Select Case ai_Quarter

            Case 0
                If (ai_Month = 1 Or ai_Month = 2 Or ai_Month = 3) Then
                    IsMonthInQuarter = True
                End If
            Case 1
                If (ai_Month = 4 Or ai_Month = 5 Or ai_Month = 6) Then
                    IsMonthInQuarter = True
                End If
            Case 2
                If (ai_Month = 7 Or ai_Month = 8 Or ai_Month = 9) Then
                    IsMonthInQuarter = True
                End If
            Case 3
                If (ai_Month = 10 Or ai_Month = 11 Or ai_Month = 12) Then
                    IsMonthInQuarter = True
                End If
            Case Else : Return False

        End Select

    End Function

    ''' <summary>
    ''' A colon is looked for first, and the sign and rounding rules below apply to the total.
    ''' </summary>
    Public Shared Function HoursFromHoursAndMinutes(ByVal as_Data As String) As String
        ' This function always…
        '   Translates a string containing hours and minutes to just hours
        '   Example:  "9:30" is translated to "9.5"
        '
        ' This function return…
        '   (String) Hours
        '
        ' This function requies…
        '   as_Data: Containing a string in the format of "HH:MM" or "HH/MM"
        '                                               or "HH/M"  or "HH/MM"
        '
        ' Check for blank data
        If as_Data = "" Then Return "0"

        Dim lb_Minus As Boolean = False
        Dim lc_Hours, lc_Minutes, lc_Total As Decimal
        Dim li_Pos As Integer
        Dim ls_Hours, ls_Minutes As String

        ' Get the HH portion
        li_Pos = as_Data.IndexOf(":")
        ' The slash is tried only when there is no colon, and text with neither returns "0".
        If li_Pos = (-1) Then
            li_Pos = as_Data.IndexOf("/")
            If li_Pos = (-1) Then Return "0"
        End If

        ' Never have only a "-"
        If as_Data.Length = 1 Then Return "0"

        ' Get the HH and MM portions of the string
        ls_Hours = as_Data.Substring(0, li_Pos)
        ls_Minutes = as_Data.Substring(li_Pos + 1)

        ' Treat blank portions as zero
        If ls_Hours = "" Then ls_Hours = "0"
        If ls_Minutes = "" Then ls_Minutes = "0"
        ' IsNumeric also accepts fractions, so "1.5:30" gives 2 hours.
        If Not IsNumeric(ls_Hours) Then Return "0"
        If Not IsNumeric(ls_Minutes) Then Return "0"

        ' Convert the MM portion to decimal
        lc_Hours = CDec(ls_Hours)
        lc_Minutes = CDec(ls_Minutes)
        ' The sign is taken off the hours and put back on the total, so "-1:30" gives -1.5
        ' rather than -0.5.
        If lc_Hours < 0 Or ls_Hours.Trim.StartsWith("-") Then
            lb_Minus = True
            lc_Hours = -lc_Hours
        Else
            lb_Minus = False
        End If

        ' Calculate the hours
        lc_Total = Round(lc_Hours + (lc_Minutes / 60), cEnum.Round.OneCent)
        If lb_Minus Then lc_Total = -lc_Total

        ' The conversion to String uses the current culture's decimal separator.
        Return CType(lc_Total, String)

    End Function

#End Region

#Region "Enum Formatting"

    Public Shared Function RpTitleStyleAsString(ByVal ae_RpTitleStyle As cEnum.RpTitleStyle) As String
        Select Case ae_RpTitleStyle
            Case cEnum.RpTitleStyle.Box : Return "Box Outline"
            Case cEnum.RpTitleStyle.BoxDouble : Return "Box with Double Outline"
            Case cEnum.RpTitleStyle.BoxShadow : Return "Box Outline with Drop Shadow"
            Case cEnum.RpTitleStyle.GrayBox : Return "Gray Box Outline"
            Case cEnum.RpTitleStyle.GrayBoxDouble : Return "Gray Box with Double Outline"
            Case cEnum.RpTitleStyle.GrayBoxShadow : Return "Gray Box Outline with Drop Shadow"
            Case cEnum.RpTitleStyle.Classic : Return "Centered Text"
            Case cEnum.RpTitleStyle.ClassicLine : Return "Centered Text with Separator"
            Case cEnum.RpTitleStyle.ClassicDoubleLine : Return "Centered Text with Double Separator"
            Case Else : Return "Unknown"
        End Select
    End Function

    Public Shared Function CoTypeAsString(ByVal ae_CoType As cEnum.CoType) As String
        ' This function always…
        '   Returns a String version of cEnum.CoType
        '
        ' This function returns…
        '   (String) String representation of cEnum.CoType
        '
        ' This function requires...
        '   ae_CoType: The value to translate
        '

        Select Case ae_CoType
            Case cEnum.CoType.Regular : Return "Regular (Form 941)"
            Case cEnum.CoType.Agricultural : Return "Agricultural (Form 943)"
            Case cEnum.CoType.Household : Return "Household (Schedule H)"
            Case cEnum.CoType.Annual : Return "Annual (Form 944)"
            Case Else : Return "Unknown"
        End Select

    End Function

    ''' <summary>
    ''' Box numbers repeat across form types, so "Box 1" alone does not identify a box. Boxes
    ''' with no case here, such as the 409A ones, return "&lt;&gt;".
    ''' </summary>
    Public Shared Function Form1099BoxAbbreviation(ByVal ae_Box As cEnum.Form1099Box) As String
        Select Case ae_Box
            Case cEnum.Form1099Box.NONE : Return "None"
            Case cEnum.Form1099Box.MISC_Rents : Return "Box 1"
            Case cEnum.Form1099Box.MISC_Royalties : Return "Box 2"
            Case cEnum.Form1099Box.MISC_OtherIncome : Return "Box 3"
            Case cEnum.Form1099Box.MISC_FishingBoat : Return "Box 5"
            Case cEnum.Form1099Box.MISC_MedicalPayments : Return "Box 6"
            Case cEnum.Form1099Box.MISC_NonEmployeeCompensation : Return "Box 7"
            Case cEnum.Form1099Box.MISC_InLieuOfDividend : Return "Box 8"
            Case cEnum.Form1099Box.MISC_CropInsurance : Return "Box 10"
            Case cEnum.Form1099Box.MISC_GoldenParachute : Return "Box 13"
            Case cEnum.Form1099Box.MISC_Attorney : Return "Box 14"
            Case cEnum.Form1099Box.DIV_OrdinaryDividends : Return "Box 1"
            Case cEnum.Form1099Box.DIV_GainTotal : Return "Box 2a"
            Case cEnum.Form1099Box.DIV_Gain28 : Return "Box 2b"
            Case cEnum.Form1099Box.DIV_Gain5Year : Return "Box 2c"
            Case cEnum.Form1099Box.DIV_Gain1250 : Return "Box 2d"
            Case cEnum.Form1099Box.DIV_Gain1202 : Return "Box 2e"
            Case cEnum.Form1099Box.DIV_NonDividend : Return "Box 3"
            Case cEnum.Form1099Box.DIV_Cash : Return "Box 8"
            Case cEnum.Form1099Box.DIV_NonCash : Return "Box 9"
            Case cEnum.Form1099Box.INT_Interest : Return "Box 1"
            Case cEnum.Form1099Box.INT_SavingsBonds : Return "Box 3"
            Case cEnum.Form1099Box.R_GrossDistribution : Return "Box 1"
            Case cEnum.Form1099Box.DED_EarlyWithdrawal : Return "Box 2"
            Case cEnum.Form1099Box.DED_InvestmentExpenses : Return "Box 5"
            Case cEnum.Form1099Box.TAX_Federal : Return "Box 4"
            Case cEnum.Form1099Box.TAX_Foreign : Return "Box 6"
            Case cEnum.Form1099Box.TAX_State : Return "State"
            Case cEnum.Form1099Box.TAX_Local : Return "Local"
            Case Else : Return "<>"
        End Select
    End Function

    Public Shared Function LabelItemAsString(ByVal ai_LabelItem As Integer) As String
        ' CShort throws an OverflowException for values outside -32768 to 32767 before any
        ' case is tried.
        Select Case CShort(ai_LabelItem)
            Case 0 : Return "<Blank Line>"
            Case 1 : Return "Address (Full)"
            Case Else : Return "<>"
        End Select
    End Function

    ''' <summary>
    ''' Every label here is eight characters or fewer. Several items share a label, since
    ''' Street1, Street2 and StreetCombined all give "Address", so a label cannot be mapped back
    ''' to an item.
    ''' </summary>
    Public Shared Function ManagementAbbreviation(ByVal ae_Item As cEnum.RpManagementItem) As String
        Select Case ae_Item

            Case cEnum.RpManagementItem.Name : Return "Name"
            Case cEnum.RpManagementItem.Street1 : Return "Address"
            Case cEnum.RpManagementItem.Street2 : Return "Address"
            Case cEnum.RpManagementItem.City : Return "City"
            Case cEnum.RpManagementItem.State : Return "State"
            Case cEnum.RpManagementItem.PostalCode : Return "Postal"
            Case cEnum.RpManagementItem.Country : Return "Country"
            Case cEnum.RpManagementItem.StreetCombined : Return "Address"
            Case cEnum.RpManagementItem.SSAN : Return "SSAN"
            Case cEnum.RpManagementItem.SSAN4 : Return "SSAN[4]"
            Case cEnum.RpManagementItem.FederalEIN : Return "FEIN"
            Case cEnum.RpManagementItem.Form1099Type : Return "Type"

            Case cEnum.RpManagementItem.EmNumber : Return "Number"
            Case cEnum.RpManagementItem.Status : Return "Status"
            Case cEnum.RpManagementItem.DateOfBirth : Return "DOB"
            Case cEnum.RpManagementItem.Age : Return "Age"
            Case cEnum.RpManagementItem.BirthdayReminder : Return "Brth Rem"
            Case cEnum.RpManagementItem.BirthDay : Return "Birthday"

            Case cEnum.RpManagementItem.Title : Return "Title"
            Case cEnum.RpManagementItem.Suffix : Return "Suffix"
            Case cEnum.RpManagementItem.FirstName : Return "First"
            Case cEnum.RpManagementItem.MIddleName : Return "Middle"
            Case cEnum.RpManagementItem.LastName : Return "Last"

            Case cEnum.RpManagementItem.HomePhone : Return "Phone"
            Case cEnum.RpManagementItem.EmergencyPhone : Return "Emergncy"
            Case cEnum.RpManagementItem.SpouseName : Return "Spouse"
            Case cEnum.RpManagementItem.ContactName : Return "Contact"
            Case cEnum.RpManagementItem.MobilePhone : Return "Mobile"

            Case cEnum.RpManagementItem.Race : Return "Race"
            Case cEnum.RpManagementItem.Sex : Return "Sex"

            Case cEnum.RpManagementItem.Badge : Return "Badge"
            Case cEnum.RpManagementItem.DateHired : Return "Hired"
            Case cEnum.RpManagementItem.DateRehired : Return "Rehired"
            Case cEnum.RpManagementItem.DateEval : Return "Eval"
            Case cEnum.RpManagementItem.DateRaise : Return "Raise"
            Case cEnum.RpManagementItem.PeriodSinceRaise : Return "Period"
            Case cEnum.RpManagementItem.PeriodSinceEval : Return "Period"
            Case cEnum.RpManagementItem.Seniority : Return "Senior"
            Case cEnum.RpManagementItem.DateTerminated : Return "Terminat"
            Case cEnum.RpManagementItem.TerminationReason : Return "Reason"
            Case cEnum.RpManagementItem.Frequency : Return "Freqency"
            Case cEnum.RpManagementItem.DefaultDepartment : Return "Dept"
            Case cEnum.RpManagementItem.DefaultJobCode : Return "Code"
            Case cEnum.RpManagementItem.DefaultJobClass : Return "Class"
            Case cEnum.RpManagementItem.DefaultJobCategory : Return "Category"
            Case cEnum.RpManagementItem.NoPay : Return "No Pay"


            Case cEnum.RpManagementItem.RetireAccount : Return "Account"
            Case cEnum.RpManagementItem.RetireDateEligible : Return "Eligible"
            Case cEnum.RpManagementItem.RetireDateEnrollment : Return "Enroll"

            Case cEnum.RpManagementItem.EmailAddress : Return "Email"

            Case cEnum.RpManagementItem.JobTitle : Return "Job"
            Case cEnum.RpManagementItem.Contract : Return "Contract"
            Case cEnum.RpManagementItem.Account : Return "Account"
            Case cEnum.RpManagementItem.DateStart : Return "Start"
            Case cEnum.RpManagementItem.DistributionCodes : Return "Code"

            Case cEnum.RpManagementItem.TelephoneNumber : Return "Phone"
            Case cEnum.RpManagementItem.FaxNumber : Return "Fax"

            Case cEnum.RpManagementItem.LegalName : Return "Legal"

            Case cEnum.RpManagementItem.Blank : Return "<Blank>"
            Case Else : Return "<>"

        End Select
    End Function

    Public Shared Function ManagementItemAsString(ByVal ae_Item As cEnum.RpManagementItem) As String
        Select Case ae_Item
            Case cEnum.RpManagementItem.Name : Return "Name"
            Case cEnum.RpManagementItem.Street1 : Return "Address"
            Case cEnum.RpManagementItem.Street2 : Return "Address"
            Case cEnum.RpManagementItem.City : Return "City"
            Case cEnum.RpManagementItem.State : Return "State"
            Case cEnum.RpManagementItem.PostalCode : Return "Postal Code"
            Case cEnum.RpManagementItem.Country : Return "Country"
            Case cEnum.RpManagementItem.StreetCombined : Return "Address"
            Case cEnum.RpManagementItem.SSAN : Return "Social Security Number"
            Case cEnum.RpManagementItem.SSAN4 : Return "Social Security Number (Last Four)"
            Case cEnum.RpManagementItem.FederalEIN : Return "Federal EIN"
            Case cEnum.RpManagementItem.Form1099Type : Return "Form 1099 Type"

            Case cEnum.RpManagementItem.EmNumber : Return "Employee Number"
            Case cEnum.RpManagementItem.Status : Return "Status"
            Case cEnum.RpManagementItem.DateOfBirth : Return "Date of Birth"
            Case cEnum.RpManagementItem.Age : Return "Age"
            Case cEnum.RpManagementItem.BirthdayReminder : Return "Birthday Reminder"
            Case cEnum.RpManagementItem.BirthDay : Return "Birthday"

            Case cEnum.RpManagementItem.Title : Return "Title"
            Case cEnum.RpManagementItem.Suffix : Return "Suffix"
            Case cEnum.RpManagementItem.FirstName : Return "First Name"
            Case cEnum.RpManagementItem.MIddleName : Return "Middle Name"
            Case cEnum.RpManagementItem.LastName : Return "Last Name"

            Case cEnum.RpManagementItem.HomePhone : Return "Home Telephone"
            Case cEnum.RpManagementItem.EmergencyPhone : Return "Emergency Telephone"
            Case cEnum.RpManagementItem.SpouseName : Return "Spouse's Name"
            Case cEnum.RpManagementItem.ContactName : Return "Contact"
            Case cEnum.RpManagementItem.MobilePhone : Return "Mobile Telephone"

            Case cEnum.RpManagementItem.Race : Return "Race"
            Case cEnum.RpManagementItem.Sex : Return "Sex"

            Case cEnum.RpManagementItem.Badge : Return "Badge Number"
            Case cEnum.RpManagementItem.DateHired : Return "Date Hired"
            Case cEnum.RpManagementItem.DateRehired : Return "Date Rehired"
            Case cEnum.RpManagementItem.DateEval : Return "Date of Last Evaluation"
            Case cEnum.RpManagementItem.DateRaise : Return "Date of Last Raise"
            Case cEnum.RpManagementItem.PeriodSinceRaise : Return "Period Since Raise"
            Case cEnum.RpManagementItem.PeriodSinceEval : Return "Period Since Eval"
            Case cEnum.RpManagementItem.Seniority : Return "Seniority"
            Case cEnum.RpManagementItem.DateTerminated : Return "Date of Termination"
            Case cEnum.RpManagementItem.TerminationReason : Return "Reason for Termination"
            Case cEnum.RpManagementItem.Frequency : Return "Pay Frequency"
            Case cEnum.RpManagementItem.DefaultDepartment : Return "Default Department"
            Case cEnum.RpManagementItem.DefaultJobCode : Return "Default Job Code"
            Case cEnum.RpManagementItem.DefaultJobClass : Return "Default Job Class"
            Case cEnum.RpManagementItem.DefaultJobCategory : Return "Default Job Category"
            Case cEnum.RpManagementItem.NoPay : Return "No Pay"

            Case cEnum.RpManagementItem.RetireAccount : Return "Retirement Plan Account Number"
            Case cEnum.RpManagementItem.RetireDateEligible : Return "Retirement Plan Eligibility Date"
            Case cEnum.RpManagementItem.RetireDateEnrollment : Return "Retirement Plan Enrollment Date"

            Case cEnum.RpManagementItem.EmailAddress : Return "Email Address"

            Case cEnum.RpManagementItem.JobTitle : Return "Job Title"
            Case cEnum.RpManagementItem.Contract : Return "Contract"
            Case cEnum.RpManagementItem.Account : Return "Account"
            Case cEnum.RpManagementItem.DateStart : Return "Start Date"
            Case cEnum.RpManagementItem.DistributionCodes : Return "Distribution Codes"

            Case cEnum.RpManagementItem.TelephoneNumber : Return "Telephone Number"
            Case cEnum.RpManagementItem.FaxNumber : Return "Fax Number"

            Case cEnum.RpManagementItem.LegalName : Return "Legal Name"

            Case cEnum.RpManagementItem.Blank : Return "<Blank>"
            Case Else : Return "<>"
        End Select
    End Function

    Public Shared Function StatusAsString(ByVal ae_Status As cEnum.Status) As String
        Select Case ae_Status
            Case cEnum.Status.Active : Return "Active"
            Case cEnum.Status.Inactive : Return "Inactive"
            Case cEnum.Status.Archive : Return "Archive"
            Case cEnum.Status.Modified : Return "Modified"
            Case cEnum.Status.Deleted : Return "Deleted"
            Case cEnum.Status.Voided : Return "Voided"
            Case cEnum.Status.Open : Return "Open"
            Case cEnum.Status.Processed : Return "Processed"
            Case cEnum.Status.Blank : Return ""
            Case Else : Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Open, Processed and Blank have no short form and read "Unkn".
    ''' </summary>
    Public Shared Function StatusAsShortString(ByVal ae_Status As cEnum.Status) As String
        Select Case ae_Status
            Case cEnum.Status.Active : Return "Act"
            Case cEnum.Status.Inactive : Return "Inac"
            Case cEnum.Status.Archive : Return "Arc"
            Case cEnum.Status.Modified : Return "Mod"
            Case cEnum.Status.Deleted : Return "Del"
            Case cEnum.Status.Voided : Return "Void"
            Case Else : Return "Unkn"
        End Select
    End Function

    Public Shared Function EditionAsString(ByVal ae_Edition As cEnum.ProgramEdition) As String
        ' This function always…
        '   Returns a cEnum.ProgramEdition value as a string
        '
        ' This function returns…
        '   (String) Formatted version of the edition
        '
        ' This function requires…
        '   ae_Edition: The cEnum.ProgramEdition value to convert
        '

        Select Case ae_Edition
            Case cEnum.ProgramEdition.Lite : Return "Lite Edition"
            Case cEnum.ProgramEdition.Standard : Return "Standard Edition"
            Case cEnum.ProgramEdition.Professional : Return "Professional Edition"
            Case cEnum.ProgramEdition.Enterprise : Return "Enterprise Edition"
            Case cEnum.ProgramEdition.Platinum : Return "Platinum Edition"
            Case cEnum.ProgramEdition.Accounting : Return "Accounting Edition"
            Case Else : Return ""
        End Select

    End Function

    ''' <summary>
    ''' The _NoPunc formats have no entry here and give an empty string.
    ''' </summary>
    Public Shared Function FormatNameAsString(ByVal ae_FormatName As cEnum.FormatName) As String
        ' This function always…
        '   Returns the cEnum.FormatName as a String representing the format
        '
        ' This function returns…
        '   (String) Formatted String
        '
        ' This function requires…
        '   ae_FormatName: Value of the name format
        '
        Select Case ae_FormatName
            Case cEnum.FormatName.FLast : Return "F. Last"
            Case cEnum.FormatName.FMLast : Return "F. M. Last"
            Case cEnum.FormatName.FirstLast : Return "First Last"
            Case cEnum.FormatName.FirstMLast : Return "First M. Last"
            Case cEnum.FormatName.FirstMiddleLast : Return "First Middle Last"
            Case cEnum.FormatName.PrefixFirstMLastSuffix : Return "Title First M. Last Suffix"
            Case cEnum.FormatName.PrefixFirstMiddleLastSuffix : Return "Title First Middle Last Suffix"

            Case cEnum.FormatName.LastF : Return "Last, F."
            Case cEnum.FormatName.LastFM : Return "Last, F. M."
            Case cEnum.FormatName.LastFirst : Return "Last, First"
            Case cEnum.FormatName.LastFirstM : Return "Last, First M."
            Case cEnum.FormatName.LastFirstMiddle : Return "Last, First Middle"
            Case cEnum.FormatName.LastSuffixFirstM : Return "Last Suffix, First M."
            Case cEnum.FormatName.LastSuffixFirstMiddle : Return "Last Suffix, First Middle"
            Case cEnum.FormatName.LastFirstNoComma : Return "Last First"

            Case Else : Return ""
        End Select
    End Function

    Public Shared Function FrequencyAsString(ByVal ae_Frequency As cEnum.Frequency) As String
        ' This function always…
        '   Returns the cEnum.Frequency as a String
        '
        ' This function returns…
        '   (String) Formatted String representing the frequency
        '
        ' This function requires…
        '   ae_Frequency: Value of the frequency
        '
        Select Case ae_Frequency
            Case cEnum.Frequency.Daily : Return "Daily"
            Case cEnum.Frequency.Weekly : Return "Weekly"
            Case cEnum.Frequency.Biweekly : Return "Biweekly"
            Case cEnum.Frequency.Semimonthly : Return "Semimonthly"
            Case cEnum.Frequency.Monthly : Return "Monthly"
            Case cEnum.Frequency.Quarterly : Return "Quarterly"
            Case cEnum.Frequency.Semiannually : Return "Semiannually"
            Case cEnum.Frequency.Annually : Return "Annually"
            Case Else : Return "None"
        End Select
    End Function

    Public Shared Function ContributionItemAsString(ByVal ae_Item As cEnum.RpContributionItem) As String
        Select Case ae_Item
            Case cEnum.RpContributionItem.Income : Return "Income"
            Case cEnum.RpContributionItem.IncomeYTD : Return "Income Year-to-Date"
            Case cEnum.RpContributionItem.Contribution : Return "Contribution"
            Case cEnum.RpContributionItem.ContributionYTD : Return "Contribution Year-to-Date"
            Case cEnum.RpContributionItem.Match : Return "Company Match"
            Case cEnum.RpContributionItem.MatchYTD : Return "Company Match Year-to-Date"
            Case cEnum.RpContributionItem.Hours : Return "Hours"
            Case cEnum.RpContributionItem.HoursYTD : Return "Hours Year-to-Date"
            Case cEnum.RpContributionItem.CombinedContribution : Return "Combined Contribution"
            Case cEnum.RpContributionItem.CombinedContributionYTD : Return "Combined Contribution Year-to-Date"
            Case Else : Return "<>"
        End Select
    End Function

    ''' <summary>
    ''' The labels here also stay within eight characters.
    ''' </summary>
    Public Shared Function ContributionAbbreviation(ByVal ae_Item As cEnum.RpContributionItem) As String
        Select Case ae_Item
            Case cEnum.RpContributionItem.Income : Return "Income"
            Case cEnum.RpContributionItem.IncomeYTD : Return "Inc YTD"
            Case cEnum.RpContributionItem.Contribution : Return "Cntrib"
            Case cEnum.RpContributionItem.ContributionYTD : Return "Cnt YTD"
            Case cEnum.RpContributionItem.Match : Return "Match"
            Case cEnum.RpContributionItem.MatchYTD : Return "Mch YTD"
            Case cEnum.RpContributionItem.Hours : Return "Hours"
            Case cEnum.RpContributionItem.HoursYTD : Return "Hrs YTD"
            Case cEnum.RpContributionItem.CombinedContribution : Return "Combined"
            Case cEnum.RpContributionItem.CombinedContributionYTD : Return "Cmbd YTD"
            Case Else : Return "<>"
        End Select
    End Function

    Public Shared Function EmployeeLimitAsString(ByVal ae_Limit As cEnum.EmployeeLimit) As String
        Select Case ae_Limit
            Case cEnum.EmployeeLimit.Max10 : Return "10"
            Case cEnum.EmployeeLimit.Max25 : Return "25"
            Case cEnum.EmployeeLimit.Max50 : Return "50"
            Case cEnum.EmployeeLimit.Max100 : Return "100"
            Case cEnum.EmployeeLimit.Max250 : Return "250"
            Case cEnum.EmployeeLimit.Max500 : Return "500"
            Case cEnum.EmployeeLimit.Limit_200 : Return "200"
            Case cEnum.EmployeeLimit.Limit_1000 : Return "1000"
            Case cEnum.EmployeeLimit.Limit_2000 : Return "2000"
            Case cEnum.EmployeeLimit.Unlimited : Return "Unlimited"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Unlimited returns 999999999, and an unknown limit returns 0.
    ''' </summary>
    Public Shared Function EmployeeLimitValue(ByVal ae_Limit As cEnum.EmployeeLimit) As Integer
        Select Case ae_Limit
            Case cEnum.EmployeeLimit.Max10 : Return 10
            Case cEnum.EmployeeLimit.Max25 : Return 25
            Case cEnum.EmployeeLimit.Max50 : Return 50
            Case cEnum.EmployeeLimit.Max100 : Return 100
            Case cEnum.EmployeeLimit.Max250 : Return 250
            Case cEnum.EmployeeLimit.Max500 : Return 500
            Case cEnum.EmployeeLimit.Limit_200 : Return 200
            Case cEnum.EmployeeLimit.Limit_1000 : Return 1000
            Case cEnum.EmployeeLimit.Limit_2000 : Return 2000
            Case cEnum.EmployeeLimit.Unlimited : Return 999999999
            Case Else : Return 0
        End Select
    End Function

    Public Shared Function CheckNumberAsString(ByVal ai_CheckNumber As Integer) As String
        ' This function always…
        '   Returns the Check Number as a string
        '     If ai_CheckNumber = -1 Then it returns "None"
        '
        ' This function returns…
        '   (String) CheckNumber
        '
        ' This function requires…
        '   ai_CheckNumber: Integer Check Number
        '

        If ai_CheckNumber = -1 Then Return "None" Else Return CStr(ai_CheckNumber)

    End Function

    ''' <summary>
    ''' Each label ends with its transaction code in parentheses.
    ''' </summary>
    Public Shared Function DDTrasactionCodeAsString(ByVal ae_TransactionCode As cEnum.DDTransactionCode) As String
        Select Case ae_TransactionCode
            Case cEnum.DDTransactionCode.CheckingDeposit : Return "Checking Deposit (22)"
            Case cEnum.DDTransactionCode.CheckingDepositPrenote : Return "Checking Deposit Prenote (23)"
            Case cEnum.DDTransactionCode.CheckingPayment : Return "Checking Payment (27)"
            Case cEnum.DDTransactionCode.CheckingPaymentPrenote : Return "Checking Payment Prenote (28)"
            Case cEnum.DDTransactionCode.SavingsDeposit : Return "Savings Deposit (32)"
            Case cEnum.DDTransactionCode.SavingsDepositPrenote : Return "Savings Deposit Prenote (33)"
            Case cEnum.DDTransactionCode.SavingsPayment : Return "Savings Payment (37)"
            Case cEnum.DDTransactionCode.SavingsPaymentPrenote : Return "Savings Payment Prenote (38)"
            Case cEnum.DDTransactionCode.GeneralLedgerDeposit : Return "General Ledger Deposit (42)"
            Case cEnum.DDTransactionCode.GeneralLedgerDepositPrenote : Return "General Ledger Deposit Prenote (43)"
            Case cEnum.DDTransactionCode.GeneralLedgerPayment : Return "General Ledger Payment (47)"
            Case cEnum.DDTransactionCode.GeneralLedgerPaymentPrenote : Return "General Ledger Payment Prenote (48)"
            Case cEnum.DDTransactionCode.LoanAccountDeposit : Return "Loan Account Deposit (52)"
            Case cEnum.DDTransactionCode.LoanAccountDepositPrenote : Return "Loan Account Deposit Prenote (53)"
            Case Else : Return "Unknown"
        End Select
    End Function

    Public Shared Function IncCalculationAsString(ByVal ae_IncCalculation As cEnum.IncCalculation) As String
        Select Case ae_IncCalculation
            Case cEnum.IncCalculation.Hourly : Return "Hourly Rate"
            Case cEnum.IncCalculation.Piece : Return "Piece Rate"
            Case cEnum.IncCalculation.Salary : Return "Annual Salary"
            Case cEnum.IncCalculation.Variable : Return "Variable Amount"
            Case cEnum.IncCalculation.Fixed : Return "Fixed Amount"
            Case cEnum.IncCalculation.PercentOfSales : Return "Percentage of Sales"
            Case cEnum.IncCalculation.HourlyNoCount : Return "Hourly Rate, Hours Not Counted"
            Case cEnum.IncCalculation.HoursAndAmount : Return "Hours and Amount"
            Case Else : Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Takes an Integer and compares it with the enum members. Each PreDeduct label repeats the
    ''' matching plain label inside parentheses.
    ''' </summary>
    Public Shared Function DedCalculationAsString(ByVal ai_DedCalculation As Integer) As String
        Select Case ai_DedCalculation
            Case cEnum.DedCalculation.AggregateRate : Return "Aggregate Percentage"
            Case cEnum.DedCalculation.AnnualAmount : Return "Annual Amount"
            Case cEnum.DedCalculation.ComPctCom : Return "Percent, Company Rate"
            Case cEnum.DedCalculation.EICDoubleTaxFormula : Return "EIC Dual Formula"
            Case cEnum.DedCalculation.EICMarriedFormula : Return "EIC Married Formula"
            Case cEnum.DedCalculation.EICSingleFormula : Return "EIC Single Formula"
            Case cEnum.DedCalculation.FederalFormula : Return "Federal Formula"
            Case cEnum.DedCalculation.FixedAmount : Return "Fixed Amount"
            Case cEnum.DedCalculation.HourlyRate : Return "Hourly Rate"
            Case cEnum.DedCalculation.HourlyComSetup : Return "Hourly, Company Setup Rate"
            Case cEnum.DedCalculation.MatchTips : Return "Match Tips"
            Case cEnum.DedCalculation.PercentOfIncome : Return "Percent of Income"
            Case cEnum.DedCalculation.PercentOfTakeHome : Return "Percent After Taxes"
            Case cEnum.DedCalculation.PercentOfDeduction : Return "Percent of Another Deduction"
            Case cEnum.DedCalculation.PieceRate : Return "Piece Rate"
            Case cEnum.DedCalculation.StateFormula : Return "State Formula"
            Case cEnum.DedCalculation.VariableAmount : Return "Variable Amount"

            Case cEnum.DedCalculation.DedHourlyDepartment : Return "Hourly, Department Rate"
            Case cEnum.DedCalculation.DedHourlyJobCode : Return "Hourly, Job Code Rate"
            Case cEnum.DedCalculation.DedHourlyJobClass : Return "Hourly, Job Class Rate"
            Case cEnum.DedCalculation.DedHourlyJobCategory : Return "Hourly, Job Category Rate"

            Case cEnum.DedCalculation.DedPercentDepartment : Return "Percent, Department Rate"
            Case cEnum.DedCalculation.DedPercentJobCode : Return "Percent, Job Code Rate"
            Case cEnum.DedCalculation.DedPercentJobClass : Return "Percent, Job Class Rate"
            Case cEnum.DedCalculation.DedPercentJobCategory : Return "Percent, Job Category Rate"

            Case cEnum.DedCalculation.IndianaCountyFormula : Return "Indiana County Formula"
            Case cEnum.DedCalculation.NewYorkCityResidentFormula : Return "New York City Resident"
            Case cEnum.DedCalculation.YonkersResidentFormula : Return "Yonkers Resident"
            Case cEnum.DedCalculation.YonkersNonResidentFormula : Return "Yonkers Non-Fesident"
            Case cEnum.DedCalculation.OhioSchoolDistrictFormula : Return "Ohio School District"
            Case cEnum.DedCalculation.MnMultnomahCountyFormula : Return "Multnomah County Formula"

            Case cEnum.DedCalculation.PreDeductPer : Return "(Aggregate Percentage)"
            Case cEnum.DedCalculation.PreDeductAmt : Return "(Annual Amount)"
            Case cEnum.DedCalculation.PreDeductPerNoEIC : Return "(Percent, Company Rate)"
            Case cEnum.DedCalculation.PreDeductEICDouble : Return "(EIC Dual Formula)"
            Case cEnum.DedCalculation.PreDeductEICMarried : Return "(EIC Married Formula)"
            Case cEnum.DedCalculation.PreDeductEICSingle : Return "(EIC Single Formula)"
            Case cEnum.DedCalculation.PreDeductTAXFed : Return "(Federal Formula)"
            Case cEnum.DedCalculation.PreDeductAmtVar : Return "(Fixed Amount)"
            Case cEnum.DedCalculation.PreDeductHR : Return "(Hourly Rate)"
            Case cEnum.DedCalculation.PreDeductComHR : Return "(Hourly, Company Rate)"
            Case cEnum.DedCalculation.PreDeductMatchTips : Return "(Match Tips)"
            Case cEnum.DedCalculation.PreDeductPctInc : Return "(Percent of Income)"
            Case cEnum.DedCalculation.PreDeductComp : Return "(Percent After Taxes)"
            Case cEnum.DedCalculation.PreDeductPctDed : Return "(Percent of Another Deduction)"
            Case cEnum.DedCalculation.PreDeductPR : Return "(Piece Rate)"
            Case cEnum.DedCalculation.PreDeductTAXst : Return "(State Formula)"
            Case cEnum.DedCalculation.PreDeductAmtQ : Return "(Variable Amount)"

            Case cEnum.DedCalculation.PreDeductHRDept : Return "(Hourly, Department Rate)"
            Case cEnum.DedCalculation.PreDeductHRJobCode : Return "(Hourly, Job Code Rate)"
            Case cEnum.DedCalculation.PreDeductHRJobClass : Return "(Hourly, Job Class Rate)"
            Case cEnum.DedCalculation.PreDeductHRJobCategory : Return "(Hourly, Job Category Rate)"

            Case cEnum.DedCalculation.PreDeductPctDepartment : Return "(Percent, Department Rate)"
            Case cEnum.DedCalculation.PreDeductPctJobCode : Return "(Percent, Job Code Rate)"
            Case cEnum.DedCalculation.PreDeductPctJobClass : Return "(Percent, Job Class Rate)"
            Case cEnum.DedCalculation.PreDeductPctJobCategory : Return "(Percent, Job Category Rate)"

            Case cEnum.DedCalculation.PreDeductTAXInCnty : Return "(Indiana County Formula)"
            Case cEnum.DedCalculation.PreDeductTAXNYCity : Return "(New York City Resident)"
            Case cEnum.DedCalculation.PreDeductTAXYona : Return "(Yonkers Resident)"
            Case cEnum.DedCalculation.PreDeductTAXYonNR : Return "(Yonkers Non-Fesident)"
            Case cEnum.DedCalculation.PreDeductTAXOnScl : Return "(Ohio School District)"

            Case Else : Return "Unknown"
        End Select
    End Function

    Public Shared Function LvEarnCalculationAsString(ByVal ae_LvEarnCalculation As cEnum.LvEarnCalculation) As String
        Select Case ae_LvEarnCalculation

            Case cEnum.LvEarnCalculation.None : Return "Not Accrued"
            Case cEnum.LvEarnCalculation.ByPeriod : Return "By Pay Period"
            Case cEnum.LvEarnCalculation.ByHour : Return "By Hours Worked"
            Case cEnum.LvEarnCalculation.ByPercentageOfIncome : Return "As a Percentage of Income"
            Case cEnum.LvEarnCalculation.OnAnniversary : Return "On an Anniversary Date"
            Case Else : Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' PreDeductHrs is checked only after the named cases miss, and reads as the ByHour label
    ''' in parentheses. Any other value gives an empty string rather than "Unknown".
    ''' </summary>
    Public Shared Function LvUseCalculationAsString(ByVal ae_LvUseCalculation As cEnum.LvUseCalculation) As String
        Select Case ae_LvUseCalculation
            Case cEnum.LvUseCalculation.None : Return "Not Updated"
            Case cEnum.LvUseCalculation.ByHour : Return "By Hours Entered"
            Case cEnum.LvUseCalculation.ByAmount : Return "By Amount Paid"

            Case Else
                Select Case CInt(ae_LvUseCalculation)
                    Case cEnum.LvUseCalculation.PreDeductHrs : Return "(By Hours Entered)"

                    Case Else : Return ""
                End Select
        End Select
    End Function

    Public Shared Function CmpCalculationAsString(ByVal ae_CmpCalculation As cEnum.CmpCalculation) As String
        Select Case ae_CmpCalculation
            Case cEnum.CmpCalculation.Hourly : Return "Hourly Rate"
            Case cEnum.CmpCalculation.Piece : Return "Piece Rate"
            Case cEnum.CmpCalculation.Variable : Return "Variable Amount"
            Case cEnum.CmpCalculation.Fixed : Return "Fixed Amount"
            Case cEnum.CmpCalculation.PercentOfSales : Return "Percent of Sales"
            Case Else : Return "Unknown"
        End Select
    End Function

    Public Shared Function Form1099BoxAsString(ByVal ae_Box As cEnum.Form1099Box) As String
        Select Case ae_Box
            Case cEnum.Form1099Box.NONE : Return "Not in Any Box"
            Case cEnum.Form1099Box.MISC_Rents : Return "Box 1 - Rents"
            Case cEnum.Form1099Box.MISC_Royalties : Return "Box 2 - Royalties"
            Case cEnum.Form1099Box.MISC_OtherIncome : Return "Box 3 - Other Incomes"
            Case cEnum.Form1099Box.MISC_FishingBoat : Return "Box 5 - Fishing Boat Proceeds"
            Case cEnum.Form1099Box.MISC_MedicalPayments : Return "Box 6 - Medical Payments"
            Case cEnum.Form1099Box.MISC_NonEmployeeCompensation : Return "Box 7 - Non-Employee Compensation"
            Case cEnum.Form1099Box.MISC_InLieuOfDividend : Return "Box 8 - Substitute in Lieu of Interest/Dividend"
            Case cEnum.Form1099Box.MISC_CropInsurance : Return "Box 10 - Crop Insurance"
            Case cEnum.Form1099Box.MISC_GoldenParachute : Return "Box 13 - Golden Parachute"
            Case cEnum.Form1099Box.MISC_Attorney : Return "Box 14 - Payments to Attorney"
            Case cEnum.Form1099Box.MISC_409ADeferral : Return "Box 15a - 409A Deferrals"
            Case cEnum.Form1099Box.MISC_409AIncome : Return "Box 15b - 409A Income"

            Case cEnum.Form1099Box.DIV_OrdinaryDividends : Return "Box 1 - Ordinary Dividends"
            Case cEnum.Form1099Box.DIV_Gain5Year : Return "Box 2c - Qualified 5-Year Gains"
            Case cEnum.Form1099Box.DIV_Gain1250 : Return "Box 2d - Section 1250 Gains"
            Case cEnum.Form1099Box.DIV_Gain1202 : Return "Box 2e - Section 1202 Gains"
            Case cEnum.Form1099Box.DIV_Gain28 : Return "Box 2b - Collectable (28%) Gain"
            Case cEnum.Form1099Box.DIV_NonDividend : Return "Box 3 - Nondividend Distributions"
            Case cEnum.Form1099Box.DIV_Cash : Return "Box 8 - Cash Liquidation Distributions"
            Case cEnum.Form1099Box.DIV_NonCash : Return "Box 9 - Non Cash Liquidation Distributions"

            Case cEnum.Form1099Box.INT_Interest : Return "Box 1 - Interest not in box 3"
            Case cEnum.Form1099Box.INT_SavingsBonds : Return "Box 3 - U.S. Savings Bonds"
            Case cEnum.Form1099Box.INT_TaxExempt : Return "Box 8 - Tax Exempt Interest"
            Case cEnum.Form1099Box.INT_BondInterest : Return "Box 9 - Bond Interest"

            Case cEnum.Form1099Box.R_GrossDistribution : Return "Box 1 - Gross Distribution"
            Case cEnum.Form1099Box.DED_EarlyWithdrawal : Return "Box 2 - Early Withdrawal Penalty"
            Case cEnum.Form1099Box.DED_InvestmentExpenses : Return "Box 5 - Investment Expenses"

            Case cEnum.Form1099Box.TAX_Federal : Return "Box 4 - Federal Income Tax"
            Case cEnum.Form1099Box.TAX_Foreign : Return "Box 6 - Foreign Tax"
            Case cEnum.Form1099Box.TAX_State : Return "State Income Tax Box"
            Case cEnum.Form1099Box.TAX_Local : Return "Local Income Tax Box"
            Case Else : Return "Unknown"
        End Select
    End Function

    Public Shared Function Form1099TypeAsString(ByVal ae_FormType As cEnum.Form1099Type) As String
        ' This function always…
        '   Returns a cEnum.Form1099Type as a string
        '
        ' This function returns…
        '   (String) String representation
        '
        ' This function requires…
        '   ae_FormType: Value to translate
        '
        Select Case ae_FormType
            Case cEnum.Form1099Type.MISC : Return "MISC"
            Case cEnum.Form1099Type.DIV : Return "DIV"
            Case cEnum.Form1099Type.INT : Return "INT"
            Case cEnum.Form1099Type.R : Return "R"
            Case Else : Return ""
        End Select
    End Function

    Public Shared Function TaxCalculationAsString(ByVal ai_TaxCalculation As Integer) As String
        Select Case ai_TaxCalculation
            Case cEnum.TaxCalculation.FederalFormula : Return "Federal Formula"
            Case cEnum.TaxCalculation.StateFormula : Return "State Formula"
            Case cEnum.TaxCalculation.FixedAmount : Return "Fixed Amount"
            Case cEnum.TaxCalculation.HourlyRate : Return "Hourly Rate"
            Case cEnum.TaxCalculation.VariableAmount : Return "Variable Amount"
            Case cEnum.TaxCalculation.PercentOfCompensation : Return "Percent of Compensation"
            Case Else : Return "Unknown"
        End Select
    End Function

    Public Shared Function SexAsString(ByVal as_Sex As String) As String
        Select Case as_Sex
            Case "M" : Return "Male"
            Case "F" : Return "Female"
            Case Else : Return ""
        End Select
    End Function

    Public Shared Function InCalculationAsString(ByVal ae_InCalculation As cEnum.InCalculation) As String
        Select Case ae_InCalculation
            Case cEnum.InCalculation.Period : Return "Invoice Period:"
            Case cEnum.InCalculation.PeriodBeginningDate : Return "Period Beginning Date:"
            Case cEnum.InCalculation.PeriodEndingDate : Return "Period Ending Date:"
            Case cEnum.InCalculation.Variable : Return "Variable Amount"
            Case cEnum.InCalculation.Fixed : Return "Fixed Amount"
            Case cEnum.InCalculation.Hourly : Return "Hourly Rate"
            Case cEnum.InCalculation.ManualCount : Return "Manual Quantity Entry"
            Case cEnum.InCalculation.FixedCountAndRate : Return "Fixed Quantity and Rate Entry"
            Case cEnum.InCalculation.FixedCountAndAmount : Return "Fixed Quantity and Amount Entry"
            Case cEnum.InCalculation.BlankLine : Return "Blank Line"
            Case cEnum.InCalculation.DescriptionOnly : Return "Description Only"
            Case cEnum.InCalculation.AmountPerPayrollRecord : Return "Amount per Payroll Record"
            Case cEnum.InCalculation.AmountPerPayrollCheck : Return "Amount per Payroll Check Printed"
            Case cEnum.InCalculation.AmountPerPayrollDD : Return "Amount per Payroll Direct Deposit"
            Case cEnum.InCalculation.AmountPer1099Record : Return "Amount per Form 1099 Record"
            Case cEnum.InCalculation.AmountPer1099Check : Return "Amount per Form 1099 Check Printed"
            Case cEnum.InCalculation.AmountPer1099DD : Return "Amount per Form 1099 Direct Deposit"
            Case cEnum.InCalculation.BalanceForward : Return "Previous Balance"
            Case cEnum.InCalculation.PreviousDebit : Return "Previous Balance: Adjustment-Debit"
            Case cEnum.InCalculation.PreviousCredit : Return "Previous Balance: Adjustment-Credit"
            Case cEnum.InCalculation.PreviousRemainder : Return "Previous Balance: Adjusted-Total"
            Case Else : Return "Unknown"
        End Select
    End Function

#End Region

#Region "Send Keys"

    ''' <summary>
    ''' Acts as one Tab press at whichever control holds keyboard focus: the key goes through
    ''' that control's dialog-key handling (PreProcessMessage), as a real key press does, so the
    ''' focus moves to the next control. Like a queued key press, it acts after the calling handler
    ''' returns, at the control focused then. Mono has no user32 keybd_event.
    ''' </summary>
    Public Shared Sub SendTab()
        SendDialogKey(Keys.Tab)
    End Sub

    ''' <summary>
    ''' Acts as one Enter press, as SendTab does for Tab.
    ''' </summary>
    Public Shared Sub SendEnter()
        SendDialogKey(Keys.Enter)
    End Sub

    Private Shared Sub SendDialogKey(ByVal ae_Key As Keys)
        For Each lo_Form As Form In Application.OpenForms
            If lo_Form.IsHandleCreated Then lo_Form.BeginInvoke(New Action(Of Keys)(AddressOf PressDialogKey), ae_Key) : Exit Sub
        Next
    End Sub

    Private Shared Sub PressDialogKey(ByVal ae_Key As Keys)
        Dim lo_Control As Control = Nothing
        ' The last open form holding the focus is the innermost one (a dialog or an MDI child).
        For Each lo_Form As Form In Application.OpenForms
            If lo_Form.ContainsFocus Then lo_Control = lo_Form
        Next
        If lo_Control Is Nothing Then Exit Sub
        Do While TypeOf lo_Control Is ContainerControl AndAlso CType(lo_Control, ContainerControl).ActiveControl IsNot Nothing
            lo_Control = CType(lo_Control, ContainerControl).ActiveControl
        Loop
        Dim lo_Msg As Message = Message.Create(lo_Control.Handle, &H100, New IntPtr(ae_Key), IntPtr.Zero)
        lo_Control.PreProcessMessage(lo_Msg)
    End Sub
#End Region

End Class
