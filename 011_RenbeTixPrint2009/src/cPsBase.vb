Public Class cPsBase : Inherits RenbeTix.Print.cPrBase

#Region " Constants "

    Protected Const YearText As String = "2009"   'Form year - change each year

    Protected Const DateFormat As String = "MM/dd/yyyy" 'Date display format

#End Region

#Region " Common Procedures "
    ''' <summary>
    ''' as_Account must not be Nothing, since Length is read first. Letter-led ids of six or more
    ''' characters come back upper-cased as "ABC 123"; digit-led ids of seven to nine characters get
    ''' a hyphen after the fifth, as "12345-6789".
    ''' </summary>
    Protected Function FormatTaxId(ByVal as_Account As String) As String
        'Returned Value is Ready to Display
        'If it begins with A thru Z, separate the first three characters

        If as_Account.Length > 0 Then
            If as_Account.ToUpper.Substring(0, 1) >= "A" And _
               as_Account.ToUpper.Substring(0, 1) <= "Z" Then
                If as_Account.Length >= 6 Then
                    Return as_Account.ToUpper.Substring(0, 3) & " " & as_Account.ToUpper.Substring(3)
                Else
                    ' Letter-led ids under six characters come back unchanged, not upper-cased.
                    Return as_Account
                End If
            End If

            Select Case as_Account.Length
                Case 6
                    'Check for a trailing hyphen
                    If as_Account.Substring(5, 1) = "-" Then
                        Return as_Account.Substring(0, 5)
                    Else
                        Return as_Account
                    End If
                ' Length 6 is taken by the case above, so this branch only sees seven to nine
                ' characters, e.g. "1234567" becomes "12345-67".
                Case 6 To 9
                    'Insert a hyphen after the fifth character
                    If as_Account.Substring(5, 1) <> "-" Then
                        Return as_Account.Substring(0, 5) & "-" & as_Account.Substring(5)
                    Else
                        Return as_Account
                    End If
                Case Else
                    Return as_Account
            End Select
        Else
            Return as_Account
        End If

    End Function
    ''' <summary>
    ''' Punctuation is stripped only to test and regroup the digits. Anything that is not seven or
    ''' ten digits after stripping, or that holds a letter, comes back exactly as sent.
    ''' </summary>
    Protected Function FormatPhone(ByVal as_Phone As String) As String
        'Returned Value is Ready to Display

        If as_Phone.Length > 0 Then
            Dim ll_Ix As Int32
            Dim li_Cnt As Int32
            Dim lb_Numeric As Boolean = True
            'Strip out any extraneous characters
            Dim ls_Temp As String = as_Phone
            ls_Temp = ls_Temp.Replace("(", "")
            ls_Temp = ls_Temp.Replace(")", "")
            ls_Temp = ls_Temp.Replace(",", "")
            ls_Temp = ls_Temp.Replace(".", "")
            ls_Temp = ls_Temp.Replace("-", "")
            ls_Temp = ls_Temp.Replace(" ", "")
            ls_Temp = ls_Temp.Replace("*", "")
            ls_Temp = ls_Temp.Replace("#", "")
            ls_Temp = ls_Temp.Replace("/", "")
            ls_Temp = ls_Temp.Replace("\", "")
            ls_Temp = ls_Temp.Replace(":", "")
            ls_Temp = ls_Temp.Replace(";", "")

            'Check for all numeric characters
            For ll_Ix = 0 To ls_Temp.Length - 1
                If ls_Temp.Substring(ll_Ix, 1) < "0" Or _
                   ls_Temp.Substring(ll_Ix, 1) > "9" Then
                    'This character is not numeric
                    lb_Numeric = False
                    Exit For
                End If
            Next

            If lb_Numeric Then
                'All characters are numeric 
                Select Case ls_Temp.Length

                    Case 7
                        'No area code sent with phone
                        'Add hyphen to phone number
                        Return ls_Temp.Substring(0, 3) & "-" & ls_Temp.Substring(3)
                    Case 10
                        ' "123.456.7890" strips to "1234567890" and shows as "(123) 456-7890".
                        Return "(" & ls_Temp.Substring(0, 3) & ") " & ls_Temp.Substring(3, 3) & "-" & ls_Temp.Substring(6)
                    Case Else
                        Return as_Phone
                End Select
            Else
                Return as_Phone
            End If

        Else

            Return as_Phone
        End If

    End Function
    ''' <summary>
    ''' Separators are removed, then a hyphen goes after the second character, so "12/345" shows as
    ''' "12-345". Stripped values of two characters or fewer come back as sent, so "1.2" stays
    ''' "1.2".
    ''' </summary>
    Protected Function FormatShortCode(ByVal as_FileNumber As String) As String
        'Returned Value is Ready to Display

        Dim ls_Temp As String = as_FileNumber
        ls_Temp = ls_Temp.Replace("-", "")
        ls_Temp = ls_Temp.Replace("/", "")
        ls_Temp = ls_Temp.Replace(".", "")
        ls_Temp = ls_Temp.Replace(",", "")
        ls_Temp = ls_Temp.Replace("\", "")
        If ls_Temp.Length > 2 Then
            If ls_Temp.Substring(2, 1) <> "-" Then
                Return ls_Temp.Substring(0, 2) & "-" & ls_Temp.Substring(2)
            End If
        End If
        Return as_FileNumber

    End Function

#End Region

End Class
