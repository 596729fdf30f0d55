' Turns a check amount into the text printed on a check, and fetches check message text.
' WordAmount pads the amount to a fixed twelve-character string and cuts it into million,
' thousand, hundred and cent groups. It hands each nonzero group, with its word table, to
' NumberBelowThousandToWords. The three star formatters give fixed-width numerals with asterisks
' filling the left, and show negative amounts in brackets followed by XXX. The message functions
' read through AppState.Session2.CompanyFormats: one runs a query on its command, and the other
' reads a file named in its settings or by the caller.
Namespace Reports
    Partial Friend Class CheckXmlBuilder
        Inherits ReportPrinterBase

#Region " Operational Proc's"

        Friend Structure CkType
            Public IdRecord As Int32
            Public Family As RenbeTix.Support.cEnum.CkFamily
        End Structure

#End Region

#Region " Amount - Number to English"

        ''' <summary>
        ''' Writes an amount in words, e.g. 1234.56 becomes "One Thousand Two Hundred Thirty-Four
        ''' Dollars and Fifty-Six Cents". With numericOnly set, or from one billion up, it gives
        ''' digits instead, as "1,234 Dollars and 56 Cents".
        ''' </summary>
        Private Shared Function WordAmount(ByVal amount As Decimal, Optional ByVal numericOnly As Boolean = False) As String
            Dim wholeDollars As Decimal
            Dim numberWords() As String
            Dim text As String
            Dim words As String = ""

            ' Slots 0 to 19 hold units and teens with a trailing space; slots 20 to 27 hold Twenty
            ' to Ninety without one, so the caller can add a hyphen or a space.
            ReDim numberWords(30)
            numberWords(0) = "Zero "
            numberWords(10) = "Ten "
            numberWords(1) = "One "
            numberWords(11) = "Eleven "
            numberWords(2) = "Two "
            numberWords(12) = "Twelve "
            numberWords(3) = "Three "
            numberWords(13) = "Thirteen "
            numberWords(4) = "Four "
            numberWords(14) = "Fourteen "
            numberWords(5) = "Five "
            numberWords(15) = "Fifteen "
            numberWords(6) = "Six "
            numberWords(16) = "Sixteen "
            numberWords(7) = "Seven "
            numberWords(17) = "Seventeen "
            numberWords(8) = "Eight "
            numberWords(18) = "Eighteen "
            numberWords(9) = "Nine "
            numberWords(19) = "Nineteen "
            numberWords(20) = "Twenty"
            numberWords(24) = "Sixty"
            numberWords(21) = "Thirty"
            numberWords(25) = "Seventy"
            numberWords(22) = "Forty"
            numberWords(26) = "Eighty"
            numberWords(23) = "Fifty"
            numberWords(27) = "Ninety"

            If amount < 0 Then Return "V O I D - V O I D - V O I D"
            text = ""
            ' 1234.56 formats as "1234.56" and becomes "000001234.56", giving groups "000", "001"
            ' and "234" and cents "056"; the leading zero on cents lets the same three-digit
            ' routine read it.
            Dim work As String = Right("000000000" & Format(amount, "0.00"), 12)
            Dim millions As String = Mid(work, 1, 3)    '--- Millions
            Dim thousands As String = Mid(work, 4, 3)   '--- Thousands
            Dim hundreds As String = Mid(work, 7, 3)    '--- Hundreds
            Dim cents As String = "0" & Mid(work, 11, 2) '--- pennies
            If amount < 1000000000 And Not numericOnly Then
                If Val(millions) > 0 Then
                    work = millions
                    words = NumberBelowThousandToWords(work, numberWords)
                    text = words & "Million "
                End If
                If Val(thousands) > 0 Then
                    work = thousands
                    words = NumberBelowThousandToWords(work, numberWords)
                    text = text & words & "Thousand "
                End If
                If Val(hundreds) > 0 Then
                    work = hundreds
                    words = NumberBelowThousandToWords(work, numberWords)
                    ' Only a lone "One" in the hundreds group gives the singular "Dollar"; 1001.00
                    ' still reads "One Thousand One Dollars".
                    If text = "" And words = "One " Then
                        work = " "
                    Else
                        work = "s "
                    End If
                ElseIf Val(millions) = 0 And Val(thousands) = 0 Then
                    If text = "" Then
                        words = "Zero "
                        work = "s "
                    End If
                Else
                    words = ""
                    work = "s "
                End If
                text = text & words & "Dollar" & work
                text = text & "and "
                If Val(cents) > 0 Then
                    ' Below 10000 the cents are spelled out; from 10000 up they print as two
                    ' digits, e.g. "and 05 Cents".
                    If amount < 10000 Then
                        work = cents
                        words = NumberBelowThousandToWords(work, numberWords)
                        If words = "One " Then
                            work = ""
                        Else
                            work = "s"
                        End If
                    Else
                        words = Right("00" & Trim(Str(Val(cents))), 2) & " "
                        If words = "01 " Then
                            work = ""
                        Else
                            work = "s"
                        End If
                    End If
                    text = text & words & "Cent" & work
                Else
                    text = text & "No Cents"
                End If
            Else
                ' Right(cents, 2) drops the padding zero, so "056" prints as "56".
                wholeDollars = Int(amount)
                text = Format(wholeDollars, "###,###") & " Dollars and "
                text = text & Right(cents, 2) & " Cents"
            End If
            Return text
        End Function

        ''' <summary>
        ''' Reads a three-digit string. The first digit picks a unit word plus "Hundred". The last
        ''' two digits are looked up directly below 20, or else split into tens and units, so "234"
        ''' gives "Two Hundred Thirty-Four ".
        ''' </summary>
        Private Shared Function NumberBelowThousandToWords(ByVal digits As String, ByVal numberWords() As String) As String
            Dim value As Int32
            Dim tens As Int32
            Dim text As String = ""
            Dim result As String
            value = CInt(Val(Left(digits, 1)))
            If value > 0 Then text = numberWords(value) & "Hundred "
            value = CInt(Val(Mid(digits, 2)))
            If value = 0 Then
                '--- none
            ElseIf value < 20 Then
                text = text & numberWords(value)
            Else
                tens = CInt(Int(value / 10))
                value = value - tens * 10
                ' Adding 18 maps tens digits 2 to 9 onto slots 20 to 27, e.g. 3 becomes 21,
                ' "Thirty".
                tens = tens + 18
                text = text & numberWords(tens)
                If value > 0 Then
                    text = text & "-" & numberWords(value)
                Else
                    text = text & " "
                End If
            End If
            result = text
            Return result
        End Function

        ''' <summary>
        ''' 1234.5 becomes "1,234.50", and the last 14 characters of the padded string give
        ''' "******1,234.50".
        ''' </summary>
        Private Function FormatAmountAsStars(ByVal amount As Decimal) As String
            If amount < 0 Then Return "[" & Format(amount, "0.00") & "] XXX"
            Dim text As String
            text = Format(amount, "#,##0.00")
            text = Right("  *************" & text, 14)
            Return text
        End Function

        ''' <summary>
        ''' The dollar sign sits inside the width: "$1,234.50" padded to 15 characters gives
        ''' "******$1,234.50".
        ''' </summary>
        Private Function FormatAmountWithDollarStars(ByVal amount As Decimal) As String
            If amount < 0 Then Return "[" & Format(amount, "0.00") & "] XXX"
            Dim text As String
            text = Format(amount, "$#,##0.00")
            text = Right("  ************" & text, 15)
            Return text
        End Function

        ''' <summary>
        ''' The dollar sign goes first and asterisks fill to 15 characters, so 1234.5 gives
        ''' "$******1,234.50".
        ''' </summary>
        Private Function FormatAmountWithLeadingDollar(ByVal amount As Decimal) As String
            If amount < 0 Then Return "[" & Format(amount, "0.00") & "] XXX"
            Dim text As String
            text = Format(amount, "#,##0.00")
            text = "$" & New String("*"c, 14 - text.Length) & text
            Return text
        End Function

#End Region

#Region " Check Messages"

        ''' <summary>
        ''' Returns the first column of the first row in aCkMsg that matches the family's integer
        ''' value and the item number.
        ''' </summary>
        Friend Shared Function LookupCheckMessage(ByVal family As RenbeTix.Support.cEnum.CkFamily, ByVal idItem As Int32) As String
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Message FROM aCkMsg" _
             & " WHERE Family = " & CInt(family) _
             & " AND IdItem = " & idItem
            Return CStr(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar)
        End Function

        ''' <summary>
        ''' Payroll and Ap1099 take the file name from the Check Options settings, and Ap0005 and
        ''' Ap00US use messageFile; any other family leaves the name empty. idItem is not read here.
        ''' </summary>
        Friend Shared Function LoadCheckMessageFile(ByVal family As RenbeTix.Support.cEnum.CkFamily, ByVal idItem As Int32, Optional ByVal messageFile As String = "") As String
            Dim result As String
            Dim reader As System.IO.StreamReader
            Dim fileName As String = ""
            Select Case family
                Case RenbeTix.Support.cEnum.CkFamily.Payroll
                    fileName = AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Message File", "")
                Case RenbeTix.Support.cEnum.CkFamily.Ap1099
                    fileName = AppState.Session2.CompanyFormats.GetSetting("Check Options", "Form 1099 Message File", "")
                Case RenbeTix.Support.cEnum.CkFamily.Ap0005, RenbeTix.Support.cEnum.CkFamily.Ap00US
                    fileName = messageFile
            End Select
            Dim text As String = ""
            ' Each line is kept with CRLF appended. Any error while opening or reading is
            ' swallowed, so the result is empty or holds the lines read before the failure.
            Try
                reader = New System.IO.StreamReader(fileName)
                While reader.Peek > -1
                    text &= reader.ReadLine & ControlChars.CrLf
                End While
                reader.Close()
            Catch ex As Exception
            End Try
            result = text
            Return result
        End Function

#End Region

    End Class
End Namespace
