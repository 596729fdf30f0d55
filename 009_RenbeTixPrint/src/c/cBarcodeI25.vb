' Lays out the bits of a hex string as rows of text cells. li_2of5 asks lb_IsBitSet about bits 1
' to 279 in turn and writes "1" for a set bit and "o" for a clear one. It adds a space after every
' ten cells and starts a new row after forty, so rows 0 to 5 hold 40 cells and row 6 holds 39.
Imports RenbeTix.Print
Namespace Global.c

Friend Class cBarcodeI25

    Friend Shared Function li_2of5(ByVal ls_StringToCode As String) As String()
        Dim li_Bit As Integer
        Dim li_Row As Integer
        Dim li_Col As Integer
        Dim li_Group As Integer
        Dim ls_Rows(6) As String

        li_Row = 0
        li_Col = 1
        li_Group = 1
        For li_Bit = 1 To 279
            If lb_IsBitSet(ls_StringToCode, li_Bit) Then
                ls_Rows(li_Row) &= "1"
            Else
                ls_Rows(li_Row) &= "o"
            End If
            'a blank after every 10 cells
            li_Group = li_Group + 1
            If li_Group > 10 Then
                ls_Rows(li_Row) &= " "
                li_Group = 1
            End If
            '40 cells per row
            li_Col = li_Col + 1
            If li_Col > 40 Then
                li_Col = 1
                li_Row = li_Row + 1
            End If
        Next
        Return ls_Rows
    End Function

    Friend Shared Function lb_IsBitSet(ByVal ls_HexString As String, ByVal ai_Bit As Integer) As Boolean
        ' Bit n is read from the hex digit at index n \ 4, at bit n mod 4. For example, bit 5
        ' checks digit 1 against "2367ABEF". Bit 279 needs at least 70 digits, and only uppercase
        ' hex letters match.
        Dim li_Pos As Integer = CInt(Int(ai_Bit / 4))
        Dim li_BitIndex As Integer = ai_Bit - li_Pos * 4
        Dim ls_Chars As String
        'hex digits that have the given bit set
        Select Case li_BitIndex
        Case 0
            ls_Chars = "13579BDF"
        Case 1
            ls_Chars = "2367ABEF"
        Case 2
            ls_Chars = "4567CDEF"
        Case 3
            ls_Chars = "89ABCDEF"
        Case Else
            ls_Chars = "00000000"
        End Select
        Return Not (ls_Chars.IndexOf(ls_HexString.Substring(li_Pos, 1)) = -1)
    End Function
End Class

End Namespace
