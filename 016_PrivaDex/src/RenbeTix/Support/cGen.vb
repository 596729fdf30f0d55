' Shared, stateless helpers that the rest of the program calls by class name. They cover flags
' packed into a string of hex digits, validation and display formatting for postal codes, phone
' numbers and tax and bank identifiers, rounding of money amounts, name and state display text,
' and two lookups over an OleDb connection. BitSet, BitReset, BitSetAs and BitCheck share one
' layout of four flags per hex character, and SetFlags rebuilds a whole flag string from table
' aCoDed by calling BitSet and BitReset row by row. FormatString strips separators with
' FilterString before inserting its own, so input such as "123456789" comes out in the hyphenated
' shape IsValid checks for SSAN. IsValid can open a message box, so it belongs on the UI thread.
Imports System.Data.OleDb

Namespace RenbeTix.Support

    Friend Class cGen
        Public Shared Function BitReset(ByVal as_data As String, ByVal ai_Bit As Integer) As String
            Dim li_Pos As Integer
            Dim li_Bit As Integer
            Dim li_Value As Integer

            ' Flag n lives in character n \ 4 (zero-based), at bit n Mod 4 of that hex digit; for
            ' flag 6 that is character 1, mask 4. The character must be a hex digit and the string
            ' long enough, or the conversion or Substring throws.
            li_Pos = Int(ai_Bit / 4)
            li_Bit = ai_Bit - li_Pos * 4
            li_Value = CInt("&H" & as_data.Substring(li_Pos, 1))

            ' Clearing mask 4 from "E" (14) leaves 10, written back as "A"; a bit that is already
            ' clear stays clear.
            li_Value = li_Value And Not (CInt(2 ^ li_Bit))
            ' Mid assigns into this ByVal copy, so only the returned string carries the change;
            ' the caller's variable changes only when it stores the result.
            Mid(as_data, li_Pos + 1, 1) = Hex(li_Value)

            Return as_data
        End Function

        ''' <summary>
        ''' Uses the same position math as BitReset, but ORs the mask in: setting flag 6 on "0A"
        ''' turns character 1 from "A" (10) into "E" (14), giving "0E". Setting a flag that is
        ''' already set changes nothing.
        ''' </summary>
        Public Shared Function BitSet(ByVal as_Data As String, ByVal ai_Bit As Integer) As String
            Dim li_Pos As Integer
            Dim li_Bit As Integer
            Dim li_Value As Integer

            li_Pos = Int(ai_Bit / 4)
            li_Bit = ai_Bit - li_Pos * 4
            li_Value = CInt("&H" & as_Data.Substring(li_Pos, 1))

            li_Value = li_Value Or CInt(2 ^ li_Bit)
            Mid(as_Data, li_Pos + 1, 1) = Hex(li_Value)

            Return as_Data
        End Function

        ''' <summary>
        ''' Combines BitSet and BitReset behind one Boolean, so a caller copying an on/off state
        ''' into the flag string needs no branch of its own.
        ''' </summary>
        Public Shared Function BitSetAs(ByVal as_Data As String, ByVal ai_Bit As Integer, ByVal ab_Value As Boolean) As String
            Dim li_Pos As Integer
            Dim li_Bit As Integer
            Dim li_Value As Integer

            li_Pos = Int(ai_Bit / 4)
            li_Bit = ai_Bit - li_Pos * 4
            li_Value = CInt("&H" & as_Data.Substring(li_Pos, 1))

            If ab_Value Then
                li_Value = li_Value Or CInt(2 ^ li_Bit)
            Else
                li_Value = li_Value And Not CInt(2 ^ li_Bit)
            End If

            Mid(as_Data, li_Pos + 1, 1) = Hex(li_Value)

            Return as_Data
        End Function

        ''' <summary>
        ''' Instead of converting the digit, looks it up in a list of the hex digits that have the
        ''' wanted bit set; for bit 2 (mask 4) those are 4-7 and C-F. Only uppercase digits match,
        ''' which is the form Hex writes back in the setters.
        ''' </summary>
        Public Shared Function BitCheck(ByVal as_Data As String, ByVal ai_Bit As Integer) As Boolean
            Dim li_Pos As Integer
            Dim li_Bit As Integer
            Dim ls_Look As String

            li_Pos = Int(ai_Bit / 4)
            li_Bit = ai_Bit - li_Pos * 4

            Select Case li_Bit
                Case 0
                    ls_Look = "13579BDF"
                Case 1
                    ls_Look = "2367ABEF"
                Case 2
                    ls_Look = "4567CDEF"
                Case 3
                    ls_Look = "89ABCDEF"
                Case Else
                    ls_Look = "00000000"
            End Select

            ' An IndexOf of -1 means the digit is not in the list, so the flag is off. For
            ' example, flag 6 in "0E" looks for "E" in "4567CDEF" and returns True.
            If ls_Look.IndexOf(as_Data.Substring(li_Pos, 1)) = -1 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Decodes a three-bit map in which 1 adds hours, 2 adds pieces and 4 adds sales, so 5
        ''' reads as hours and sales. The extended form spells out the two-part labels in full, and
        ''' values outside 0-7 yield an empty string.
        ''' </summary>
        Public Shared Function HoursAsString(ByVal ai_HoursMap As Integer, Optional ByVal ab_Extended As Boolean = False) As String
            If ab_Extended Then
                Select Case ai_HoursMap
                    Case 0
                        Return ""
                    Case 1
                        Return "Hours"
                    Case 2
                        Return "Pieces"
                    Case 3
                        Return "Hours/Pieces"
                    Case 4
                        Return "Sales"
                    Case 5
                        Return "Hours/Sales"
                    Case 6
                        Return "Pieces/Sales"
                    Case 7
                        Return "Hrs/Pcs/Sls"
                    Case Else
                        Return ""
                End Select
            Else
                Select Case ai_HoursMap
                    Case 0
                        Return ""
                    Case 1
                        Return "Hours"
                    Case 2
                        Return "Pieces"
                    Case 3
                        Return "Hrs/Pcs"
                    Case 4
                        Return "Sales"
                    Case 5
                        Return "Hrs/Sls"
                    Case 6
                        Return "Pcs/Sls"
                    Case 7
                        Return "Hrs/Pcs/Sls"
                    Case Else
                        Return ""
                End Select
            End If
        End Function

        ''' <summary>
        ''' Rounds half away from zero by shifting the amount half a unit outward and letting Fix
        ''' truncate toward zero: 2.345 at OneCent becomes Fix(235.0) / 100 = 2.35. The Truncate
        ''' options skip the shift and just drop the extra digits toward zero, and any other option
        ''' returns the amount unchanged.
        ''' </summary>
        Public Shared Function Round(ByVal ac_Amount As Decimal, _
                ByVal ae_RoundOption As cEnum.Round) As Decimal
            ' Negative amounts subtract the half unit so both signs round symmetrically: -2.345
            ' becomes Fix(-235.0) / 100 = -2.35, where adding it would give -2.34.
            If ac_Amount < 0 Then
                Select Case ae_RoundOption
                    Case cEnum.Round.OneCent
                        Return Fix((ac_Amount - 0.005D) * 100) / 100
                    Case cEnum.Round.Tenth
                        Return Fix((ac_Amount - 0.05D) * 10) / 10
                    Case cEnum.Round.Dollar
                        Return Fix(ac_Amount - 0.5D)
                    Case cEnum.Round.TruncateToCents
                        Return Fix(ac_Amount * 100) / 100
                    Case cEnum.Round.TruncateToDollars
                        Return Fix(ac_Amount)
                    Case Else
                        Return CDec(ac_Amount)
                End Select
            Else
                Select Case ae_RoundOption
                    Case cEnum.Round.OneCent
                        Return Fix((ac_Amount + 0.005D) * 100) / 100
                    Case cEnum.Round.Tenth
                        Return Fix((ac_Amount + 0.05D) * 10) / 10
                    Case cEnum.Round.Dollar
                        Return Fix(ac_Amount + 0.5D)
                    Case cEnum.Round.TruncateToCents
                        Return Fix(ac_Amount * 100) / 100
                    Case cEnum.Round.TruncateToDollars
                        Return Fix(ac_Amount)
                    Case Else
                        Return CDec(ac_Amount)
                End Select
            End If
        End Function

        ''' <summary>
        ''' Checks one value against the layout named by the validation type. A blank value passes
        ''' when blanks are allowed; otherwise each type applies its own length and character rules.
        ''' Only the postal code branch talks to the user. Types not handled here fall out of the
        ''' Select and return False, the Boolean default.
        ''' </summary>
        Public Shared Function IsValid(ByVal as_Data As String, _
                ByVal ae_ValidationType As cEnum.ValidateDataType, _
                Optional ByVal ab_AllowBlank As Boolean = True) As Boolean
            Dim li_Count As Integer
            Dim lb_IsOK As Boolean
            Dim li_CheckDigit As Integer
            Dim li_DigitSum As Integer
            Dim ls_OneLetter As String
            Dim ls_Home As String

            Select Case ae_ValidationType
                Case cEnum.ValidateDataType.PostalCode
                    lb_IsOK = False
                    ' A blank value with blanks disallowed skips both length branches, so it
                    ' reaches the dialog below as invalid.
                    If as_Data = "" And ab_AllowBlank Then
                        lb_IsOK = True

                    ElseIf as_Data.Length = 7 Then
                        lb_IsOK = True

                        For li_Count = 0 To as_Data.Length - 1
                            ls_OneLetter = as_Data.Substring(li_Count, 1)
                            Select Case li_Count
                                Case 0, 2, 5
                                    If ls_OneLetter < "A" Or ls_OneLetter > "Z" Then
                                        lb_IsOK = False
                                    End If

                                Case 1, 4, 6
                                    If ls_OneLetter < "0" Or ls_OneLetter > "9" Then
                                        lb_IsOK = False
                                    End If

                                Case 3
                                    If ls_OneLetter <> " " Then
                                        lb_IsOK = False
                                    End If
                            End Select
                        Next

                    ElseIf as_Data.Length = 10 Or as_Data.Length = 5 Then
                        lb_IsOK = True
                        For li_Count = 0 To as_Data.Length - 1
                            ls_OneLetter = as_Data.Substring(li_Count, 1)
                            If li_Count = 5 Then
                                If ls_OneLetter <> "-" Then
                                    lb_IsOK = False
                                End If
                            Else
                                If ls_OneLetter < "0" Or ls_OneLetter > "9" Then
                                    lb_IsOK = False
                                End If
                            End If
                        Next
                    End If

                    ' A failed check asks the user whether to keep the value anyway. No is the
                    ' default button, and only Yes turns the result to True.
                    If lb_IsOK = False Then
                        If MessageBox.Show("""" & as_Data & """ does not appear to be a valid postal code.  " & _
                                "Do you want to use it anyway?", "Invalid Postal Code", _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Information, _
                                MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                            lb_IsOK = True
                        End If
                    End If

                    Return lb_IsOK

                ' Requires eleven characters with hyphens at indexes 3 and 6 and digits elsewhere,
                ' as in "123-45-6789".
                Case cEnum.ValidateDataType.SSAN
                    If as_Data = "" And ab_AllowBlank Then
                        Return True
                    ElseIf as_Data.Length <> 11 Then
                        Return False
                    Else
                        For li_Count = 0 To as_Data.Length - 1
                            ls_OneLetter = as_Data.Substring(li_Count, 1)
                            If li_Count = 3 Or li_Count = 6 Then
                                If ls_OneLetter <> "-" Then
                                    Return False
                                End If
                            Else
                                If ls_OneLetter < "0" Or ls_OneLetter > "9" Then
                                    Return False
                                End If
                            End If
                        Next
                        Return True
                    End If

                ' Delegates to IsNumeric, so any text the runtime can read as a number passes,
                ' including signs and decimal points, not only plain digit strings.
                Case cEnum.ValidateDataType.NumericOnly
                    If as_Data = "" And ab_AllowBlank Then
                        Return True
                    ElseIf IsNumeric(as_Data) Then
                        Return True
                    Else
                        Return False
                    End If

                ' Requires ten characters with a hyphen at index 2 and digits elsewhere, as in
                ' "12-3456789".
                Case cEnum.ValidateDataType.EIN
                    If as_Data = "" And ab_AllowBlank Then
                        Return True
                    ElseIf as_Data.Length <> 10 Then
                        Return False
                    Else
                        For li_Count = 0 To as_Data.Length - 1
                            ls_OneLetter = as_Data.Substring(li_Count, 1)
                            If li_Count = 2 Then
                                If ls_OneLetter <> "-" Then
                                    Return False
                                End If
                            Else
                                If ls_OneLetter < "0" Or ls_OneLetter > "9" Then
                                    Return False
                                End If
                            End If
                        Next
                        Return True
                    End If

                ' Requires nine digits, so a blank reaching this branch with blanks disallowed
                ' fails the length test. The last digit must then equal the check digit computed
                ' below.
                Case cEnum.ValidateDataType.ACH
                    If as_Data = "" And ab_AllowBlank Then
                        Return True
                    ElseIf as_Data.Length <> 9 Then
                        Return False
                    Else
                        For li_Count = 0 To as_Data.Length - 1
                            ls_OneLetter = as_Data.Substring(li_Count, 1)
                            If ls_OneLetter < "0" Or ls_OneLetter > "9" Then
                                Return False
                            End If
                        Next
                    End If

                    ' Weights 3, 7, 1 repeat across the first eight digits. For "123456780" the
                    ' sum is 3+14+3+12+35+6+21+56 = 150.
                    li_DigitSum = 0
                    For li_Count = 0 To 7
                        li_CheckDigit = CInt(as_Data.Substring(li_Count, 1))
                        Select Case li_Count
                            Case 0, 3, 6
                                li_DigitSum += (li_CheckDigit * 3)
                            Case 1, 4, 7
                                li_DigitSum += (li_CheckDigit * 7)
                            Case 2, 5
                                li_DigitSum += li_CheckDigit
                        End Select
                    Next
                    ' Mod binds tighter than subtraction, so this is 10 minus the last digit of
                    ' the sum. A sum ending in 0 gives 10, which is folded to 0 and matches the
                    ' final 0 in "123456780".
                    li_Count = 10 - li_DigitSum Mod 10
                    If li_Count = 10 Then li_Count = 0

                    ' Compares the computed digit with the ninth character.
                    If li_Count = CInt(as_Data.Substring(8, 1)) Then
                        Return True
                    Else
                        Return False
                    End If

                ' Allows only digits, space, hyphen and the letter "A". The MICR variant also
                ' needs at least one "A" somewhere in the value.
                Case cEnum.ValidateDataType.AccountNumber, _
                        cEnum.ValidateDataType.MICRAccountNumber
                    If as_Data = "" And ab_AllowBlank Then
                        Return True
                    ElseIf as_Data = "" Then
                        Return False
                    Else
                        ls_Home = "0123456789 -A"
                        For li_Count = 0 To as_Data.Length - 1
                            ls_OneLetter = as_Data.Substring(li_Count, 1)
                            If ls_Home.IndexOf(ls_OneLetter) < 0 Then
                                Return False
                            End If
                        Next
                    End If
                    If ae_ValidationType = cEnum.ValidateDataType.MICRAccountNumber And _
                            as_Data.IndexOf("A") < 0 Then
                        Return False
                    Else
                        Return True
                    End If

                ' Needs "P" first, followed only by digits, nine characters in all, as in
                ' "P12345678"; a "P" after index 0 fails the scan.
                Case cEnum.ValidateDataType.PTIN
                    If as_Data = "" And ab_AllowBlank Then
                        Return True
                    ElseIf as_Data = "" Then
                        Return False
                    Else
                        ls_Home = "P0123456789"
                        For li_Count = 0 To as_Data.Length - 1
                            ls_OneLetter = as_Data.Substring(li_Count, 1)
                            If ls_Home.IndexOf(ls_OneLetter) < 0 Or (li_Count > 0 And ls_OneLetter = "P") Then
                                Return False
                            End If
                        Next
                    End If
                    ' Runs after the character scan. A disallowed blank has already returned False
                    ' above, and a lone "P" still fails here on length.
                    If as_Data.Substring(0, 1) <> "P" Then
                        Return False
                    Else
                        If as_Data.Length <> 9 Then
                            Return False
                        Else
                            Return True
                        End If
                    End If

            End Select
        End Function

        ''' <summary>
        ''' Builds a copy of the text that keeps only characters not found in the clutter set;
        ''' "(555) 123-4567" filtered with the telephone set becomes "5551234567". An empty clutter
        ''' set returns the text unchanged.
        ''' </summary>
        Public Shared Function FilterString(ByVal as_Data As String, _
                                            ByVal as_Clutter As String) As String
            Dim ls_Data As String
            Dim li_Count As Integer

            ls_Data = ""
            For li_Count = 0 To as_Data.Length - 1
                If as_Clutter.IndexOf(as_Data.Substring(li_Count, 1)) = -1 Then
                    ls_Data &= as_Data.Substring(li_Count, 1)
                End If
            Next

            Return ls_Data
        End Function

        ''' <summary>
        ''' Rearranges typed input into the display layout for the given type. Input that does not
        ''' fit the layout comes back as entered, so the result still needs IsValid. Types without a
        ''' branch are returned unchanged.
        ''' </summary>
        Public Shared Function FormatString(ByVal as_Data As String, _
                ByVal ae_ValidationType As cEnum.ValidateDataType, _
                Optional ByVal ab_WarnOnly As Boolean = False) As String
            Dim li_Count As Integer
            Dim lb_IsOK As Boolean
            Dim ls_Work As String

            Select Case ae_ValidationType
                Case cEnum.ValidateDataType.PostalCode
                    ' A leading letter marks a letter-digit postal code. Six or seven characters
                    ' are uppercased and split after the third, so "k1a0b1" becomes "K1A 0B1", and
                    ' TrimStart keeps "k1a 0b1" to a single space.
                    If as_Data.Length > 0 Then
                        If as_Data.ToUpper.Substring(0, 1) >= "A" And _
                                as_Data.ToUpper.Substring(0, 1) <= "Z" Then
                            If as_Data.Length = 6 Or as_Data.Length = 7 Then
                                Return as_Data.ToUpper.Substring(0, 3) & " " & _
                                        as_Data.ToUpper.Substring(3).TrimStart
                            Else
                                Return as_Data
                            End If

                        Else
                            ' For numeric codes, a trailing hyphen on six characters is dropped
                            ' ("12345-" to "12345"), and seven to nine characters with no hyphen
                            ' at index 5 get one inserted ("123456789" to "12345-6789"). Other
                            ' lengths pass through.
                            If as_Data.Length = 6 Then
                                If as_Data.Substring(5, 1) = "-" Then
                                    Return as_Data.Substring(0, 5)
                                Else
                                    Return as_Data
                                End If
                            ElseIf as_Data.Length > 5 And as_Data.Length < 10 Then
                                If as_Data.Substring(5, 1) <> "-" Then
                                    Return as_Data.Substring(0, 5) & "-" & _
                                            as_Data.Substring(5)
                                Else
                                    Return as_Data
                                End If
                            Else
                                Return as_Data
                            End If
                        End If
                    Else
                        Return as_Data
                    End If

                Case cEnum.ValidateDataType.Telephone
                    If as_Data.Length > 0 Then
                        ' Separators are stripped first, and the number is rebuilt only when the
                        ' rest is all digits: 7 digits become "123-4567" and 10 become "(555)
                        ' 123-4567". Any other count returns the original text.
                        ls_Work = FilterString(as_Data, "(),.- *#/\:;")

                        lb_IsOK = True
                        For li_Count = 0 To ls_Work.Length - 1
                            If ls_Work.Substring(li_Count, 1) < "0" Or _
                                    ls_Work.Substring(li_Count, 1) > "9" Then
                                lb_IsOK = False
                                Exit For
                            End If
                        Next

                        If lb_IsOK Then
                            Select Case ls_Work.Length
                                Case 7
                                    Return ls_Work.Substring(0, 3) & "-" & ls_Work.Substring(3)
                                Case 10
                                    Return "(" & ls_Work.Substring(0, 3) & ") " & _
                                            ls_Work.Substring(3, 3) & "-" & ls_Work.Substring(6)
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
                    ' The filter removes every hyphen, so the check at index 2 always sees a
                    ' non-hyphen and a hyphen is inserted there: "12/3456789" becomes
                    ' "12-3456789". Two or fewer characters come back as entered.
                    ls_Work = FilterString(as_Data, "-/.,\")
                    If ls_Work.Length > 2 Then
                        If ls_Work.Substring(2, 1) <> "-" Then
                            Return ls_Work.Substring(0, 2) & "-" & ls_Work.Substring(2)
                        Else
                            Return as_Data
                        End If
                    Else
                        Return as_Data
                    End If

                Case cEnum.ValidateDataType.SSAN
                    ' Hyphens go in after the third and then the sixth character, so "123456789"
                    ' becomes "123-456789" and then "123-45-6789". With six or fewer characters
                    ' left, the original text is returned with its separators, not the partly
                    ' formatted copy.
                    ls_Work = FilterString(as_Data, "-/.,\")
                    If ls_Work.Length > 3 Then
                        If ls_Work.Substring(3, 1) <> "-" Then
                            ls_Work = ls_Work.Substring(0, 3) & "-" & ls_Work.Substring(3)
                        End If
                    End If
                    If ls_Work.Length > 6 Then
                        If ls_Work.Substring(6, 1) <> "-" Then
                            Return ls_Work.Substring(0, 6) & "-" & ls_Work.Substring(6)
                        Else
                            Return as_Data
                        End If
                    Else
                        Return as_Data
                    End If

                Case cEnum.ValidateDataType.PTIN
                    ' Uppercases the text, strips separators, prefixes a missing "P" and cuts the
                    ' result to nine characters, so "12345678" becomes "P12345678". An empty input
                    ' stays empty.
                    ls_Work = as_Data.ToUpper
                    ls_Work = FilterString(ls_Work, "-/.,\")
                    If ls_Work.Length > 0 Then
                        If ls_Work.Substring(0, 1) <> "P" Then
                            ls_Work = "P" & ls_Work
                        End If
                    End If
                    If ls_Work.Length > 9 Then
                        ls_Work = ls_Work.Substring(0, 9)
                    End If
                    Return ls_Work

                Case Else
                    Return as_Data

            End Select
        End Function

        ''' <summary>
        ''' Doubles each apostrophe so the text can sit inside a single-quoted SQL literal; O'Neil
        ''' becomes O''Neil.
        ''' </summary>
        Public Shared Function DblApostrophe(ByVal as_Data As String) As String
            Dim ls_Buff As String

            ls_Buff = as_Data.Replace("'", "''")

            Return ls_Buff
        End Function

        ''' <summary>
        ''' Returns a zero-based quarter: January through March give 0, and October through December
        ''' give 3.
        ''' </summary>
        Public Shared Function Quarter(ByVal ad_Date As Date) As Byte
            Select Case Month(ad_Date)
                Case 1, 2, 3
                    Return 0
                Case 4, 5, 6
                    Return 1
                Case 7, 8, 9
                    Return 2
                Case 10, 11, 12
                    Return 3
                Case Else
                    Return 4
            End Select
        End Function

        ''' <summary>
        ''' Returns the Id of a row of aCkAct whose Status is Active and whose RecordType is not
        ''' TrueBalance, with both enum values written into the SQL as numbers. ExecuteScalar yields
        ''' Nothing when no row matches, and CInt turns that into 0. Any error, such as a closed
        ''' connection, also returns 0, so a caller cannot tell these cases apart.
        ''' </summary>
        Public Shared Function FindCkAct(ByVal ao_Cnn As OleDbConnection) As Integer
            Dim ls_SQL As String
            Dim lo_Cmd As OleDbCommand

            Try
                ls_SQL = "SELECT Id " & _
                        "FROM aCkAct " & _
                        "WHERE Status = " & CStr(cEnum.Status.Active) & _
                        " AND RecordType <> " & CStr(cEnum.RecordType.TrueBalance)
                lo_Cmd = New OleDbCommand(ls_SQL, ao_Cnn)

                ' ExecuteScalar reads only the first column of the first row, so further matching
                ' rows are ignored.
                Return CInt(lo_Cmd.ExecuteScalar)
            Catch ex As Exception
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Trims the name parts and precomputes every form each can take (full word with a trailing
        ''' space, initial with a period, bare initial), so each format only concatenates. With
        ''' first "Ann", middle "Bea" and last "Cole", LastFirstM gives "Cole, Ann B. ", FMLast
        ''' gives "A. B. Cole" and FMLast_NoPunc gives "A B Cole". Because pieces keep their
        ''' trailing space, some formats end in a space.
        ''' </summary>
        Public Shared Function FormatName(ByVal ae_Format As cEnum.FormatName, _
                ByVal as_First As String, ByVal as_Middle As String, _
                ByVal as_Last As String, Optional ByVal as_Prefix As String = "", _
                Optional ByVal as_Suffix As String = "") As String
            Dim ls_First As String
            Dim ls_FmLast As String
            Dim ls_FLast As String
            Dim ls_Last As String
            Dim ls_Middle As String
            Dim ls_Mi As String
            Dim ls_MLast As String
            Dim ls_Pre As String
            Dim ls_Suffix As String

            ' Prefix and suffix are not trimmed; a non-blank one gets a single separating space.
            If as_Prefix = "" Then
                ls_Pre = ""
            Else
                ls_Pre = as_Prefix & " "
            End If

            ls_First = as_First.Trim
            If ls_First.Length = 0 Then
                ls_First = ""
                ls_FLast = ""
                ls_FmLast = ""
            Else
                ls_First = as_First.Trim & " "
                ls_FLast = as_First.Trim.Substring(0, 1) & ". "
                ls_FmLast = as_First.Trim.Substring(0, 1) & " "
            End If

            ls_Middle = as_Middle.Trim
            If ls_Middle.Length = 0 Then
                ls_Mi = ""
                ls_Middle = ""
                ls_MLast = ""
            Else
                ls_Mi = as_Middle.Trim.Substring(0, 1) & ". "
                ls_Middle = as_Middle.Trim & " "
                ls_MLast = as_Middle.Trim.Substring(0, 1) & " "
            End If

            ls_Last = as_Last.Trim

            If as_Suffix = "" Then
                ls_Suffix = ""
            Else
                ls_Suffix = " " & as_Suffix
            End If

            ' Comma formats fall back to the last name alone when the parts they show are blank.
            ' Unknown format values use the LastFirstM layout.
            Select Case ae_Format
                Case cEnum.FormatName.LastF
                    If ls_First.Trim = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last & ", " & ls_FLast
                    End If

                Case cEnum.FormatName.LastFM
                    If ls_First = "" And ls_Mi = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last & ", " & ls_FLast & ls_Mi
                    End If

                Case cEnum.FormatName.LastFirst
                    If ls_First = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last & ", " & ls_First
                    End If

                Case cEnum.FormatName.LastFirstM
                    If ls_First = "" And ls_Mi = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last & ", " & ls_First & ls_Mi
                    End If

                Case cEnum.FormatName.LastFirstMiddle
                    If ls_First = "" And ls_Middle = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last & ", " & ls_First & ls_Middle
                    End If

                Case cEnum.FormatName.LastSuffixFirstM
                    If ls_First = "" And ls_Mi = "" Then
                        Return ls_Last & ls_Suffix
                    Else
                        Return ls_Last & ls_Suffix & ", " & ls_First & ls_Mi
                    End If

                Case cEnum.FormatName.LastSuffixFirstMiddle
                    If ls_First = "" And ls_Middle = "" Then
                        Return ls_Last & ls_Suffix
                    Else
                        Return ls_Last & ls_Suffix & ", " & ls_First & ls_Middle
                    End If

                Case cEnum.FormatName.LastFirstNoComma
                    If ls_First = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last & " " & ls_First
                    End If

                Case cEnum.FormatName.FLast
                    Return ls_FLast & ls_Last
                Case cEnum.FormatName.FMLast
                    Return ls_FLast & ls_Mi & ls_Last
                Case cEnum.FormatName.FirstLast
                    Return ls_First & ls_Last
                Case cEnum.FormatName.FirstMLast
                    Return ls_First & ls_Mi & ls_Last
                Case cEnum.FormatName.FirstMiddleLast
                    Return ls_First & ls_Middle & ls_Last
                Case cEnum.FormatName.FirstMiddleLastSuffix
                    Return ls_First & ls_Middle & ls_Last & ls_Suffix
                Case cEnum.FormatName.PrefixFirstMLastSuffix
                    Return ls_Pre & ls_First & ls_Mi & ls_Last & ls_Suffix
                Case cEnum.FormatName.PrefixFirstMiddleLastSuffix
                    Return ls_Pre & ls_First & ls_Middle & ls_Last & ls_Suffix

                Case cEnum.FormatName.FMLast_NoPunc
                    Return ls_FmLast & ls_MLast & ls_Last
                Case cEnum.FormatName.LastFirstM_NoPunc
                    If ls_First = "" And ls_Mi = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last & " " & ls_First & ls_MLast
                    End If
                Case cEnum.FormatName.LastFM_NoPunc
                    ' LastFM_NoPunc has no blank check, so a lone last name comes back with a
                    ' trailing space, as "Cole ".
                    Return ls_Last & " " & ls_FmLast & ls_MLast
                Case cEnum.FormatName.LastFirst_NoPunc
                    If ls_First = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last & " " & ls_First
                    End If

                Case cEnum.FormatName.FLast_NoPunc
                    Return ls_FmLast & ls_Last

                Case Else
                    If ls_First = "" And ls_Mi = "" Then
                        Return ls_Last
                    Else
                        Return ls_Last & ", " & ls_First & ls_Mi
                    End If

            End Select

        End Function

        ''' <summary>
        ''' Maps a two-letter code to display text, covering US states, DC, territories, the AE and
        ''' AP codes, Canadian provinces and territories, plus MU and ZZ. A blank code gives "None",
        ''' and any other unlisted code gives "NOSTATE".
        ''' </summary>
        Public Shared Function StateName(ByVal as_Abbreviation As String) As String
            Select Case as_Abbreviation
                Case Is = ""
                    Return "None"
                Case Is = "AE"
                    Return "Europe"
                Case Is = "AL"
                    Return "Alabama"
                Case Is = "AK"
                    Return "Alaska"
                Case Is = "AP"
                    Return "Pacific"
                Case Is = "AR"
                    Return "Arkansas"
                Case Is = "AZ"
                    Return "Arizona"
                Case Is = "CA"
                    Return "California"
                Case Is = "CO"
                    Return "Colorado"
                Case Is = "CT"
                    Return "Connecticut"
                Case Is = "DC"
                    Return "District of Columbia"
                Case Is = "DE"
                    Return "Delaware"
                Case Is = "FL"
                    Return "Florida"
                Case Is = "GA"
                    Return "Georgia"
                Case Is = "HI"
                    Return "Hawaii"
                Case Is = "IA"
                    Return "Iowa"
                Case Is = "ID"
                    Return "Idaho"
                Case Is = "IL"
                    Return "Illinois"
                Case Is = "IN"
                    Return "Indiana"
                Case Is = "KS"
                    Return "Kansas"
                Case Is = "KY"
                    Return "Kentucky"
                Case Is = "LA"
                    Return "Louisiana"
                Case Is = "MA"
                    Return "Massachusetts"
                Case Is = "MD"
                    Return "Maryland"
                Case Is = "ME"
                    Return "Maine"
                Case Is = "MI"
                    Return "Michigan"
                Case Is = "MN"
                    Return "Minnesota"
                Case Is = "MO"
                    Return "Missouri"
                Case Is = "MS"
                    Return "Mississippi"
                Case Is = "MT"
                    Return "Montana"
                Case Is = "NC"
                    Return "North Carolina"
                Case Is = "ND"
                    Return "North Dakota"
                Case Is = "NE"
                    Return "Nebraska"
                Case Is = "NH"
                    Return "New Hampshire"
                Case Is = "NJ"
                    Return "New Jersey"
                Case Is = "NM"
                    Return "New Mexico"
                Case Is = "NV"
                    Return "Nevada"
                Case Is = "NY"
                    Return "New York"
                Case Is = "OH"
                    Return "Ohio"
                Case Is = "OK"
                    Return "Oklahoma"
                Case Is = "OR"
                    Return "Oregon"
                Case Is = "PA"
                    Return "Pennsylvania"
                Case Is = "PR"
                    Return "Puerto Rico"
                Case Is = "RI"
                    Return "Rhode Island"
                Case Is = "SC"
                    Return "South Carolina"
                Case Is = "SD"
                    Return "South Dakota"
                Case Is = "TN"
                    Return "Tennessee"
                Case Is = "TX"
                    Return "Texas"
                Case Is = "UT"
                    Return "Utah"
                Case Is = "VA"
                    Return "Virginia"
                Case Is = "VI"
                    Return "Virgin Islands"
                Case Is = "VT"
                    Return "Vermont"
                Case Is = "WA"
                    Return "Washington"
                Case Is = "WI"
                    Return "Wisconsin"
                Case Is = "WV"
                    Return "West Virginia"
                Case Is = "WY"
                    Return "Wyoming"
                Case Is = "MU"
                    Return "Multiple States"
                Case Is = "AB"
                    Return "Alberta"
                Case Is = "BC"
                    Return "British Columbia"
                Case Is = "MB"
                    Return "Manitoba"
                Case Is = "NB"
                    Return "New Brunswick"
                Case Is = "NF"
                    Return "Newfoundland & Labrador"
                Case Is = "NN"
                    Return "Nunavut"
                Case Is = "NS"
                    Return "Nova Scotia"
                Case Is = "NT"
                    Return "Northwest Territories"
                Case Is = "ON"
                    Return "Ontario"
                Case Is = "PE"
                    Return "Prince Edward Island"
                Case Is = "QC"
                    Return "Quebec"
                Case Is = "SK"
                    Return "Saskatchewan"
                Case Is = "YT"
                    Return "Yukon Territory"
                Case Is = "ZZ"
                    Return "Outside Canada"

                Case Else
                    Return "NOSTATE"
            End Select
        End Function

        ''' <summary>
        ''' Rebuilds the flag string from table aCoDed, where each row's Id is a flag position and
        ''' its PatternType is a bit mask. A flag is set when the mask shares any bit with the
        ''' pattern and cleared otherwise; flags whose Ids are not in the table keep their old
        ''' state. The string must hold at least Id \ 4 + 1 hex digits for the largest Id, or BitSet
        ''' and BitReset throw.
        ''' </summary>
        Public Shared Function SetFlags(ByRef ao_CNN As OleDbConnection, ByVal as_Flags As String, ByVal ai_Pattern As Integer) As String
            Dim lo_Cmd As OleDbCommand
            Dim lo_Rdr As OleDbDataReader
            Dim ls_Flags As String

            ls_Flags = as_Flags

            ' The reader opens before the Try, so a failing query throws straight to the caller.
            ' Once it is open, Finally closes it even if a row fails conversion, which frees the
            ' connection for the next command.
            lo_Cmd = New OleDbCommand("SELECT Id,PatternType FROM aCoDed;", ao_CNN)
            lo_Rdr = lo_Cmd.ExecuteReader

            Try
                Do While lo_Rdr.Read
                    ' And on two Integers gives a nonzero value when they overlap, and If reads
                    ' that as True. PatternType 6 with pattern 2 gives 2 and sets the flag, while
                    ' pattern 1 gives 0 and clears it.
                    If CInt(lo_Rdr("PatternType")) And ai_Pattern Then
                        ls_Flags = BitSet(ls_Flags, CInt(lo_Rdr("Id")))
                    Else
                        ls_Flags = BitReset(ls_Flags, CInt(lo_Rdr("Id")))
                    End If
                Loop
            Finally
                lo_Rdr.Close()
            End Try

            Return ls_Flags
        End Function

    End Class

End Namespace
