' Turns fixed-width text files into XML journal records, using three builders that share one
' pattern and differ in the record codes and column positions they read. BuildDocument calls
' LoadDocument, then ParseFile, then attaches _reportDataElement under the document root and shows
' the display window. ParseFile reads the file line by line and sends each line, by its leading
' type code, to a ProcessRecord function that slices fixed columns into labelled child elements of
' a "Record" element. It keeps a running page height chk and calls StartPage3 when chk passes
' Layout.BreakPosition. AddAttachment then places each record in the current page element from
' MagneticMediaJournalReport.
Imports System.Xml

Namespace Reports
    ''' <summary>
    ''' Reads a file whose lines start with A, B, E, S, R, T or F. A and B lines go to
    ''' BuildSubmitterRecord and BuildOrganizationRecord, and the other five are sliced by the
    ''' functions below.
    ''' </summary>
    Friend Class LegacyWageRecordBuilder : Inherits MagneticMediaJournalReport
        Private CsetNum As Integer = 0
        Private First As Boolean = True

#Region " Export Data Methods "
        ''' <summary>
        ''' The order matters: ParseFile fills _reportDataElement with page elements before it is
        ''' attached to the root, and the window opens only after parsing ends. An exception from
        ''' ParseFile skips both later steps.
        ''' </summary>
        Friend Sub BuildDocument(ByVal Doc As XmlDocument, ByVal FName As String)
            LoadDocument(Doc, FName)
            ParseFile(FName)
            Document.DocumentElement.AppendChild(_reportDataElement)
            ShowDisplayWindow(True)
        End Sub
        ''' <summary>
        ''' Each matched record adds BodyHeight times its line count to chk: 7 for A, 6 for B, 8 for
        ''' E, 5 for S, and 4 each for R, T and F. With chk at 9.5, BodyHeight 0.2 and BreakPosition
        ''' 10, an E record adds 1.6 and reaches 11.1, so a new page starts.
        ''' </summary>
        Friend Sub ParseFile(ByVal FName As String)
            Dim bodytot As Integer                      '/ body height for this record
            Dim nPage As Integer = 1                    '/ page increment
            Dim nRec As Integer = 0                     '/ number of records
            '/ variables to read text file
            Dim R As IO.StreamReader = Nothing
            Dim Sline As String
            Dim el As XmlElement = Nothing
            '/ variables used for formatting data
            Dim chk As Single = Layout.StartPosition
            ' Substring throws on a record line shorter than the furthest field read. The exception
            ' then ends the loop and is passed on to the caller, and the remaining lines are not
            ' read. An empty line matches no record type and is passed over.
            Try
                '/ loop through text file for each record
                R = New IO.StreamReader(FName)
                While R.Peek >= 0
                    Sline = R.ReadLine
                    ' In a single-line If, every statement after Then (the record call, bodytot
                    ' and the chk update) runs only when the prefix matches. Only the first
                    ' character is tested, so a line matches at most one of the seven branches.
                    If Sline.StartsWith("A", StringComparison.Ordinal) Then el = BuildSubmitterRecord(Sline) : bodytot = 7 : chk = chk + (Layout.BodyHeight * bodytot)
                    If Sline.StartsWith("B", StringComparison.Ordinal) Then el = BuildOrganizationRecord(Sline) : bodytot = 6 : chk = chk + (Layout.BodyHeight * bodytot)
                    If Sline.StartsWith("E", StringComparison.Ordinal) Then el = ProcessRecordE(Sline) : bodytot = 8 : chk = chk + (Layout.BodyHeight * bodytot)
                    If Sline.StartsWith("S", StringComparison.Ordinal) Then el = ProcessRecordS(Sline) : bodytot = 5 : chk = chk + (Layout.BodyHeight * bodytot)
                    If Sline.StartsWith("R", StringComparison.Ordinal) Then el = ProcessRecordR(Sline) : bodytot = 4 : chk = chk + (Layout.BodyHeight * bodytot)
                    If Sline.StartsWith("T", StringComparison.Ordinal) Then el = ProcessRecordT(Sline) : bodytot = 4 : chk = chk + (Layout.BodyHeight * bodytot)
                    If Sline.StartsWith("F", StringComparison.Ordinal) Then el = ProcessRecordF(Sline) : bodytot = 4 : chk = chk + (Layout.BodyHeight * bodytot)
                    '/ reset body total to zero and check for page breaks
                    ' The break runs before AddAttachment, so the record that pushed chk past
                    ' BreakPosition is attached after StartPage3 and lands on the new page. chk is
                    ' reset to StartPosition plus that record's height.
                    If chk > Layout.BreakPosition Then nPage = nPage + 1 : chk = Layout.StartPosition + (Layout.BodyHeight * bodytot) : StartPage3(nPage)
                    ' Clearing bodytot means that a line matching no prefix leaves chk unchanged
                    ' on its pass.
                    bodytot = 0
                    '/ set document content
                    If el IsNot Nothing Then AddAttachment(el)
                End While
                ' The Finally block closes the reader again. A second Close on a StreamReader does
                ' nothing further, and the Finally call is the one that releases the file when a
                ' Substring throws.
                R.Close()
            Catch ex As Exception
                ' Throw with no argument passes the exception on unchanged, keeping its stack
                ' trace, and the Finally block still runs.
                Throw
            Finally
                If R IsNot Nothing Then R.Close()
            End Try
            ' This is set after the Try, so it is reached only when the whole file has been
            ' parsed.
            LastPage2 = nPage
        End Sub
        ''' <summary>
        ''' Appending _currentPageElement each time does no harm. XmlNode.AppendChild first removes
        ''' a node that is already in the tree, so the page element stays a single child and only
        ''' moves to the end of _reportDataElement. Records go into whatever _currentPageElement
        ''' holds at the time, so StartPage3 must run before a new page's first record is attached,
        ''' as ParseFile does.
        ''' </summary>
        Private Sub AddAttachment(ByVal el As XmlElement)
            '/ set document content
            _currentPageElement.AppendChild(el)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub
#End Region

#Region " Process File Methods "
        ''' <summary>
        ''' Positions are zero-based Substring offsets, and the line must be at least 268 characters
        ''' long because the withholding account ends at 257 + 11. Children are appended in a
        ''' different order from their columns: name at 23, FEIN at 5, withholding account at 257,
        ''' UC account at 172, and address at 73.
        ''' </summary>
        Private Function ProcessRecordE(ByVal s As String) As XmlElement
            '/ variables used to process text file data
            Dim tot As Integer

            Dim el As XmlElement = Document.CreateElement("Record")
            Dim ch As XmlElement = Document.CreateElement("RecordType")
            ch.InnerText = "E"
            el.AppendChild(ch)
            ch = Document.CreateElement("CompanyName")
            ch.SetAttribute("Label", "Company Name:")
            ch.InnerText = s.Substring(23, 50).TrimEnd
            el.AppendChild(ch)
            ch = Document.CreateElement("FEIN")
            ch.SetAttribute("Label", "Federal EIN:")
            ' FEIN, State and Zip are not trimmed, so blank-padded columns keep their spaces.
            ch.InnerText = s.Substring(5, 9)
            el.AppendChild(ch)
            ch = Document.CreateElement("WithholdingAcct")
            ch.SetAttribute("Label", "Withholding Account:")
            ch.InnerText = s.Substring(257, 11).TrimEnd
            el.AppendChild(ch)
            ch = Document.CreateElement("UCEmployerAcct")
            ch.SetAttribute("Label", "UC Employer Account:")
            ch.InnerText = s.Substring(172, 10).TrimEnd
            el.AppendChild(ch)
            ch = Document.CreateElement("CompanyAddress")
            ch.SetAttribute("Label", "Address:")
            ch.InnerText = s.Substring(73, 40).TrimEnd
            el.AppendChild(ch)
            ch = Document.CreateElement("CompanyState")
            ch.SetAttribute("Label", "State:")
            ch.InnerText = s.Substring(138, 2)
            el.AppendChild(ch)
            ch = Document.CreateElement("CompanyZip")
            ch.SetAttribute("Label", "Zip Code:")
            ch.InnerText = s.Substring(153, 5)
            el.AppendChild(ch)
            '/ set component totals
            tot = 8
            ProcessRecordE = el
        End Function
        ''' <summary>
        ''' The line must be at least 204 characters long, because the tax withheld reads up to
        ''' position 203.
        ''' </summary>
        Private Function ProcessRecordS(ByVal s As String) As XmlElement
            '/ variables used to process text file data
            Dim tot As Integer
            Dim txt As String

            Dim el As XmlElement = Document.CreateElement("Record")
            Dim ch As XmlElement = Document.CreateElement("RecordType")
            ch.InnerText = "S"
            el.AppendChild(ch)
            txt = s.Substring(30, 12).TrimEnd
            ' The name is the 12 characters at 30, then the single character at 42 when it is not
            ' blank, then the 20 characters at 10. Trailing blanks are removed from each part and
            ' the parts are joined by single spaces, so a blank position 42 leaves two parts.
            If s.Substring(42, 1).TrimEnd <> "" Then txt = txt & " " & s.Substring(42, 1).TrimEnd & " " & s.Substring(10, 20).TrimEnd Else txt = txt & " " & s.Substring(10, 20).TrimEnd
            ch = Document.CreateElement("EmployeeName")
            ch.SetAttribute("Label", "Employee Name:")
            ch.InnerText = txt
            el.AppendChild(ch)
            ch = Document.CreateElement("SSN")
            ch.SetAttribute("Label", "SSAN:")
            ch.InnerText = s.Substring(1, 9)
            el.AppendChild(ch)
            ch = Document.CreateElement("ReportableWages")
            ch.SetAttribute("Label", "Reportable Wages:")
            ' The amount is stored as digits with no point. The 12 digits at 63 and the 2 at 75
            ' are joined with a point, so "000000123456" and "78" give "000000123456.78".
            txt = s.Substring(63, 12) & "." & s.Substring(75, 2)
            ' The loop finds the first character that is not "0" and removes everything before it.
            ' In "000000123456.78" that is index 6, leaving "123456.78". A leading blank stops the
            ' loop at index 0, so a space-padded amount is left as it is.
            For i As Integer = 0 To txt.Length - 1
                If txt.Substring(i, 1) <> "0" Then txt = txt.Remove(0, i) : Exit For
            Next i
            ' An amount under a dollar strips down to "." and its cents (".00" when all zero),
            ' because the "." is the first non-zero character, so a leading 0 is put back.
            If txt.StartsWith(".") Then txt = "0" & txt
            ch.InnerText = txt
            el.AppendChild(ch)
            ch = Document.CreateElement("TaxWithheld")
            ch.SetAttribute("Label", "Tax Withheld:")
            ' Tax withheld uses the same 12-digit plus 2-digit layout, at 190 and 202, and the
            ' same zero stripping.
            txt = s.Substring(190, 12) & "." & s.Substring(202, 2)
            For i As Integer = 0 To txt.Length - 1
                If txt.Substring(i, 1) <> "0" Then txt = txt.Remove(0, i) : Exit For
            Next i
            If txt.StartsWith(".") Then txt = "0" & txt
            ch.InnerText = txt
            el.AppendChild(ch)
            '/ set component totals
            tot = 5
            ProcessRecordS = el
        End Function
        ''' <summary>
        ''' The line must be at least 27 characters long, because the deposit cents end at position
        ''' 26. Both amounts here are 7 digits plus 2 decimals.
        ''' </summary>
        Private Function ProcessRecordR(ByVal s As String) As XmlElement
            '/ variables used to process text file data
            Dim tot As Integer
            Dim txt As String

            Dim el As XmlElement = Document.CreateElement("Record")
            Dim ch As XmlElement = Document.CreateElement("RecordType")
            ch.InnerText = "R"
            el.AppendChild(ch)
            ch = Document.CreateElement("DateWages")
            ch.SetAttribute("Label", "Date Wages Paid:")
            ' The eight date characters are trimmed before slicing, so they must hold no leading
            ' or trailing blanks. With fewer than eight left, Substring(4, 4) throws. "AABBCCCC"
            ' becomes "AA/BB/CCCC".
            txt = s.Substring(1, 8).Trim
            txt = txt.Substring(0, 2) & "/" & txt.Substring(2, 2) & "/" & txt.Substring(4, 4)
            ch.InnerText = txt
            el.AppendChild(ch)
            ch = Document.CreateElement("AmtWithheld")
            ch.SetAttribute("Label", "Amount Withheld:")
            ' "0001234" and "56" give "0001234.56", and stripping leaves "1234.56".
            txt = s.Substring(9, 7) & "." & s.Substring(16, 2)
            For i As Integer = 0 To txt.Length - 1
                If txt.Substring(i, 1) <> "0" Then txt = txt.Remove(0, i) : Exit For
            Next i
            If txt.StartsWith(".") Then txt = "0" & txt
            ch.InnerText = txt
            el.AppendChild(ch)
            ch = Document.CreateElement("AmtDeposited")
            ch.SetAttribute("Label", "Amount Deposited:")
            txt = s.Substring(18, 7) & "." & s.Substring(25, 2)
            For i As Integer = 0 To txt.Length - 1
                If txt.Substring(i, 1) <> "0" Then txt = txt.Remove(0, i) : Exit For
            Next i
            If txt.StartsWith(".") Then txt = "0" & txt
            ch.InnerText = txt
            el.AppendChild(ch)
            '/ set component totals
            tot = 4
            ProcessRecordR = el
        End Function
        ''' <summary>
        ''' The line must be at least 185 characters long, because the amount-due cents end at
        ''' position 184.
        ''' </summary>
        Private Function ProcessRecordT(ByVal s As String) As XmlElement
            '/ variables used to process text file data
            Dim tot As Integer
            Dim txt As String

            Dim el As XmlElement = Document.CreateElement("Record")
            Dim ch As XmlElement = Document.CreateElement("RecordType")
            ch.InnerText = "T"
            el.AppendChild(ch)
            ch = Document.CreateElement("TotNumEmployees")
            ch.SetAttribute("Label", "Total S Records:")
            ' A count has no decimal point. An all-zero count such as "0000000" has no character
            ' that is not "0", so the loop removes nothing and the text stays "0000000". "0000042"
            ' becomes "42".
            txt = s.Substring(1, 7).Trim
            For i As Integer = 0 To txt.Length - 1
                If txt.Substring(i, 1) <> "0" Then txt = txt.Remove(0, i) : Exit For
            Next i
            ch.InnerText = txt
            el.AppendChild(ch)
            ch = Document.CreateElement("TotWages")
            ch.SetAttribute("Label", "Total Wages:")
            txt = s.Substring(26, 12) & "." & s.Substring(38, 2)
            For i As Integer = 0 To txt.Length - 1
                If txt.Substring(i, 1) <> "0" Then txt = txt.Remove(0, i) : Exit For
            Next i
            If txt.StartsWith(".") Then txt = "0" & txt
            ch.InnerText = txt
            el.AppendChild(ch)
            ch = Document.CreateElement("AmtDue")
            ch.SetAttribute("Label", "Total Amount Due:")
            ' The amount due is 9 digits plus 2 decimals, narrower than the 12-digit total wages
            ' at 26.
            txt = s.Substring(174, 9) & "." & s.Substring(183, 2)
            For i As Integer = 0 To txt.Length - 1
                If txt.Substring(i, 1) <> "0" Then txt = txt.Remove(0, i) : Exit For
            Next i
            If txt.StartsWith(".") Then txt = "0" & txt
            ch.InnerText = txt
            el.AppendChild(ch)
            '/ set component totals
            tot = 4
            ProcessRecordT = el
        End Function
        ''' <summary>
        ''' The line must be at least 55 characters long, because the wage cents end at position 54.
        ''' </summary>
        Private Function ProcessRecordF(ByVal s As String) As XmlElement
            '/ variables used to process text file data
            Dim tot As Integer
            Dim txt As String

            Dim el As XmlElement = Document.CreateElement("Record")
            Dim ch As XmlElement = Document.CreateElement("RecordType")
            ch.InnerText = "F"
            el.AppendChild(ch)
            ch = Document.CreateElement("TotNumEmployees")
            ch.SetAttribute("Label", "Total S Records:")
            txt = s.Substring(1, 10).Trim
            For i As Integer = 0 To txt.Length - 1
                If txt.Substring(i, 1) <> "0" Then txt = txt.Remove(0, i) : Exit For
            Next i
            ch.InnerText = txt
            el.AppendChild(ch)
            ch = Document.CreateElement("TotNumEmployers")
            ch.SetAttribute("Label", "Total E Records:")
            ' Unlike the count at 1, this ten-character field is not trimmed, so a leading blank
            ' stops the zero stripping at index 0.
            txt = s.Substring(11, 10)
            For i As Integer = 0 To txt.Length - 1
                If txt.Substring(i, 1) <> "0" Then txt = txt.Remove(0, i) : Exit For
            Next i
            ch.InnerText = txt
            el.AppendChild(ch)
            ch = Document.CreateElement("TotWages")
            ch.SetAttribute("Label", "Total Wages:")
            ' Total wages here have 13 digits before the point, one more than in the T record.
            txt = s.Substring(40, 13) & "." & s.Substring(53, 2)
            For i As Integer = 0 To txt.Length - 1
                If txt.Substring(i, 1) <> "0" Then txt = txt.Remove(0, i) : Exit For
            Next i
            If txt.StartsWith(".") Then txt = "0" & txt
            ch.InnerText = txt
            el.AppendChild(ch)
            '/ set component totals
            tot = 4
            ProcessRecordF = el
        End Function
#End Region

    End Class
    ''' <summary>
    ''' Builds journal entries for a file of E and S records only, with the page break tested
    ''' after each record's height is added, before it is attached.
    ''' </summary>
    Friend Class UiQuarterlyRecordBuilder : Inherits MagneticMediaJournalReport
        Private CsetNum As Integer = 0
        Private First As Boolean = True

#Region " Export Data Methods "
        Friend Sub BuildDocument(ByVal Doc As XmlDocument, ByVal FName As String)
            LoadDocument(Doc, FName)
            ParseFile(FName)
            Document.DocumentElement.AppendChild(_reportDataElement)
            ShowDisplayWindow(True)
        End Sub
        Friend Sub ParseFile(ByVal FName As String)
            Dim bodytot As Integer                      '/ body height for this record
            Dim nPage As Integer = 1                    '/ page increment
            Dim nRec As Integer = 0                     '/ number of records
            '/ variables to read text file
            Dim R As IO.StreamReader = Nothing
            Dim Sline As String
            Dim el As XmlElement = Nothing
            '/ variables used for formatting data
            Dim chk As Single = Layout.StartPosition
            Try
                '/ loop through text file for each record
                R = New IO.StreamReader(FName)
                While R.Peek >= 0
                    Sline = R.ReadLine
                    ' Only E and S prefixes are matched, with 5 and 7 body lines. Any other line,
                    ' T or F included, leaves chk unchanged on its pass.
                    If Sline.StartsWith("E", StringComparison.Ordinal) Then el = ProcessRecordE(Sline) : bodytot = 5 : chk = chk + (Layout.BodyHeight * bodytot)
                    If Sline.StartsWith("S", StringComparison.Ordinal) Then el = ProcessRecordS(Sline) : bodytot = 7 : chk = chk + (Layout.BodyHeight * bodytot)
                    '/ reset body total to zero and check for page breaks
                    ' The check runs after the record's height is added and before it is attached,
                    ' so a record that runs past BreakPosition starts the new page, and chk then
                    ' counts its height there.
                    If chk > Layout.BreakPosition Then nPage = nPage + 1 : chk = Layout.StartPosition + (Layout.BodyHeight * bodytot) : StartPage3(nPage)
                    bodytot = 0
                    '/ set document content
                    If el IsNot Nothing Then AddAttachment(el)
                End While
                R.Close()
            Catch ex As Exception
                Throw
            Finally
                If R IsNot Nothing Then R.Close()
            End Try
            ' LastPage2 gets 1 plus the number of page breaks. This line is not reached when a
            ' line throws.
            LastPage2 = nPage
        End Sub
        ''' <summary>
        ''' This works as in the other builders: re-appending the page element only moves it to the
        ''' end of _reportDataElement, and the record goes into the current page.
        ''' </summary>
        Private Sub AddAttachment(ByVal el As XmlElement)
            '/ set document content
            _currentPageElement.AppendChild(el)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub
#End Region

#Region " Process File Methods "
        ''' <summary>
        ''' The line must be at least 58 characters long, because the wage cents end at position 57.
        ''' </summary>
        Private Function ProcessRecordE(ByVal s As String) As XmlElement
            '/ variables used to process text file data
            Dim tot As Integer
            Dim txt As String

            Dim el As XmlElement = Document.CreateElement("Record")
            Dim ch As XmlElement = Document.CreateElement("RecordType")
            ch.InnerText = "E"
            el.AppendChild(ch)
            ch = Document.CreateElement("UIAccountNum")
            ch.SetAttribute("Label", "Employer Acct. #:")
            ' The account is the seven characters at 1, followed by a hyphen and the three at 8
            ' unless those are "000". "1234567" with "002" gives "1234567-002", and with "000"
            ' gives "1234567".
            If s.Substring(8, 3) <> "000" Then
                ch.InnerText = s.Substring(1, 7) & "-" & s.Substring(8, 3)
            Else
                ch.InnerText = s.Substring(1, 7)
            End If
            el.AppendChild(ch)
            ch = Document.CreateElement("YearQuarter")
            ch.SetAttribute("Label", "Year/Qtr:")
            ' The four characters at 11 and the one at 15 are joined with " / ", and neither is
            ' checked or trimmed.
            ch.InnerText = s.Substring(11, 4) & " / " & s.Substring(15, 1)
            el.AppendChild(ch)
            ch = Document.CreateElement("NumEmployees")
            ch.SetAttribute("Label", "No. of Employees:")
            ' A seven-character count that is all "0" keeps all seven characters, because the
            ' stripping loop then removes nothing.
            txt = s.Substring(40, 7)
            For i As Integer = 0 To txt.Length - 1
                If txt.Substring(i, 1) <> "0" Then txt = txt.Remove(0, i) : Exit For
            Next i
            ch.InnerText = txt
            el.AppendChild(ch)
            ch = Document.CreateElement("TotWages")
            ch.SetAttribute("Label", "Total Wages:")
            ' Wages here are 9 digits plus 2 decimals, so the joined text is 12 characters before
            ' stripping.
            txt = s.Substring(47, 9) & "." & s.Substring(56, 2)
            For i As Integer = 0 To txt.Length - 1
                If txt.Substring(i, 1) <> "0" Then txt = txt.Remove(0, i) : Exit For
            Next i
            If txt.StartsWith(".") Then txt = "0" & txt
            ch.InnerText = txt
            el.AppendChild(ch)
            '/ set component totals
            tot = 5
            ProcessRecordE = el
        End Function
        ''' <summary>
        ''' The line must be at least 72 characters long, because the family flag is at position 71.
        ''' The account and year/quarter columns are read the same way as in ProcessRecordE.
        ''' </summary>
        Private Function ProcessRecordS(ByVal s As String) As XmlElement
            '/ variables used to process text file data
            Dim tot As Integer
            Dim txt As String

            Dim el As XmlElement = Document.CreateElement("Record")
            Dim ch As XmlElement = Document.CreateElement("RecordType")
            ch.InnerText = "S"
            el.AppendChild(ch)
            ch = Document.CreateElement("UIAccountNum")
            ch.SetAttribute("Label", "Employer Acct. #:")
            If s.Substring(8, 3) <> "000" Then
                ch.InnerText = s.Substring(1, 7) & "-" & s.Substring(8, 3)
            Else
                ch.InnerText = s.Substring(1, 7)
            End If
            el.AppendChild(ch)
            ch = Document.CreateElement("YearQuarter")
            ch.SetAttribute("Label", "Year/Qtr:")
            ch.InnerText = s.Substring(11, 4) & " / " & s.Substring(15, 1)
            el.AppendChild(ch)
            ch = Document.CreateElement("SSN")
            ch.SetAttribute("Label", "SSAN:")
            txt = s.Substring(16, 9).TrimEnd
            ch.InnerText = txt
            el.AppendChild(ch)
            ch = Document.CreateElement("EmployeeName")
            ch.SetAttribute("Label", "Employee Name:")
            ' The name joins the trimmed 16 characters at 32 and the 12 at 48 with ", ". It then
            ' adds the single character at 60 after a space, only when that character is not
            ' blank.
            If s.Substring(60, 1).Trim = "" Then
                ch.InnerText = s.Substring(32, 16).Trim & ", " & s.Substring(48, 12).Trim
            Else
                ch.InnerText = s.Substring(32, 16).Trim & ", " & s.Substring(48, 12).Trim & " " & s.Substring(60, 1).Trim
            End If
            el.AppendChild(ch)
            ch = Document.CreateElement("GrossWages")
            ch.SetAttribute("Label", "Gross Wages:")
            ' Gross wages are 8 digits plus 2 decimals: "00012345" and "67" give "12345.67".
            txt = s.Substring(61, 8) & "." & s.Substring(69, 2)
            For i As Integer = 0 To txt.Length - 1
                If txt.Substring(i, 1) <> "0" Then txt = txt.Remove(0, i) : Exit For
            Next i
            If txt.StartsWith(".") Then txt = "0" & txt
            ch.InnerText = txt
            el.AppendChild(ch)
            ch = Document.CreateElement("Family")
            ch.SetAttribute("Label", "Family Member:")
            ' MichiganUiReport writes "F" here for a member of the employer's immediate family.
            If s.Substring(71, 1) = "F" Then
                ch.InnerText = "YES"
            Else
                ' Any other character at position 71, a blank included, shows "NO".
                ch.InnerText = "NO"
            End If
            el.AppendChild(ch)
            '/ set component totals
            tot = 7
            ProcessRecordS = el
        End Function
#End Region

    End Class
    ''' <summary>
    ''' Reads a file of two-character RE and RS record codes, with 6 and 5 body lines. A line
    ''' starting with "RE" cannot also start with "RS", so at most one branch runs per line.
    ''' </summary>
    Friend Class RecordExtractBuilder : Inherits MagneticMediaJournalReport
        Private CsetNum As Integer = 0
        Private First As Boolean = True

#Region " Export Data Methods "
        Friend Sub BuildDocument(ByVal Doc As XmlDocument, ByVal FName As String)
            LoadDocument(Doc, FName)
            ParseFile(FName)
            Document.DocumentElement.AppendChild(_reportDataElement)
            ShowDisplayWindow(True)
        End Sub
        Friend Sub ParseFile(ByVal FName As String)
            Dim bodytot As Integer                      '/ body height for this record
            Dim nPage As Integer = 1                    '/ page increment
            Dim nRec As Integer = 0                     '/ number of records
            '/ variables to read text file
            Dim R As IO.StreamReader = Nothing
            Dim Sline As String
            Dim el As XmlElement = Nothing
            '/ variables used for formatting data
            Dim chk As Single = Layout.StartPosition
            Try
                '/ loop through text file for each record
                R = New IO.StreamReader(FName)
                While R.Peek >= 0
                    Sline = R.ReadLine
                    If Sline.StartsWith("RE", StringComparison.Ordinal) Then el = ProcessRecordRE(Sline) : bodytot = 6 : chk = chk + (Layout.BodyHeight * bodytot)
                    If Sline.StartsWith("RS", StringComparison.Ordinal) Then el = ProcessRecordRS(Sline) : bodytot = 5 : chk = chk + (Layout.BodyHeight * bodytot)
                    '/ reset body total to zero and check for page breaks
                    If chk > Layout.BreakPosition Then nPage = nPage + 1 : chk = Layout.StartPosition + (Layout.BodyHeight * bodytot) : StartPage3(nPage)
                    bodytot = 0
                    '/ set document content
                    If el IsNot Nothing Then AddAttachment(el)
                End While
                R.Close()
            Catch ex As Exception
                Throw
            Finally
                If R IsNot Nothing Then R.Close()
            End Try
            LastPage2 = nPage
        End Sub
        Private Sub AddAttachment(ByVal el As XmlElement)
            '/ set document content
            _currentPageElement.AppendChild(el)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub
#End Region

#Region " Process File Methods "
        ''' <summary>
        ''' The line must be at least 218 characters long, because the two characters at 216 are the
        ''' furthest read.
        ''' </summary>
        Private Function ProcessRecordRE(ByVal s As String) As XmlElement
            '/ variables used to process text file data
            Dim tot As Integer
            Dim txt As String

            Dim el As XmlElement = Document.CreateElement("Record")
            Dim ch As XmlElement = Document.CreateElement("RecordType")
            ch.InnerText = "RE"
            el.AppendChild(ch)
            ch = Document.CreateElement("CompanyName")
            ch.SetAttribute("Label", "Company Name:")
            ch.InnerText = s.Substring(39, 57).TrimEnd
            el.AppendChild(ch)
            ' Delivery Address is appended before Location Address, though its columns at 118 come
            ' after the location's at 96.
            ch = Document.CreateElement("DeliveryAddress")
            ch.SetAttribute("Label", "Delivery Address:")
            ch.InnerText = s.Substring(118, 22).TrimEnd
            el.AppendChild(ch)
            ch = Document.CreateElement("LocationAddress")
            ch.SetAttribute("Label", "Location Address:")
            ch.InnerText = s.Substring(96, 22).TrimEnd
            el.AppendChild(ch)
            ' When the two characters at 216 are not blank, the text joins the trimmed fields at
            ' 140, 178, 201 and 216 with " / ". Otherwise it joins the trimmed 22 characters at
            ' 140 with the untrimmed two at 162 and nine at 164, as in "CITY / ST / 123456789".
            If s.Substring(216, 2).Trim <> "" Then
                txt = s.Substring(140, 22).Trim & " / "
                txt = txt & s.Substring(178, 23).Trim & " / "
                txt = txt & s.Substring(201, 15).Trim & " / " & s.Substring(216, 2).Trim
            Else
                txt = s.Substring(140, 22).Trim & " / "
                txt = txt & s.Substring(162, 2) & " / " & s.Substring(164, 9)
            End If
            ch = Document.CreateElement("CityStateZip")
            ch.SetAttribute("Label", "City/State/Zip:")
            ch.InnerText = txt
            el.AppendChild(ch)
            ch = Document.CreateElement("FEIN")
            ch.SetAttribute("Label", "Company FEIN:")
            ' Only trailing blanks are dropped from the FEIN, so leading blanks stay.
            ch.InnerText = s.Substring(7, 9).TrimEnd
            el.AppendChild(ch)
            '/ set component totals
            tot = 6
            ProcessRecordRE = el
        End Function
        ''' <summary>
        ''' The line must be at least 340 characters long, because the hours end at position 339.
        ''' </summary>
        Private Function ProcessRecordRS(ByVal s As String) As XmlElement
            '/ variables used to process text file data
            Dim tot As Integer
            Dim txt As String

            Dim el As XmlElement = Document.CreateElement("Record")
            Dim ch As XmlElement = Document.CreateElement("RecordType")
            ch.InnerText = "RS"
            el.AppendChild(ch)
            ch = Document.CreateElement("EmployeeName")
            ch.SetAttribute("Label", "Employee Name:")
            ' The name puts the trimmed 20 characters at 48 first, then ", ", then the trimmed 15
            ' at 18 and the trimmed 15 at 33 joined by a space.
            ch.InnerText = s.Substring(48, 20).Trim & ", " & s.Substring(18, 15).Trim & " " & s.Substring(33, 15).Trim
            el.AppendChild(ch)
            ch = Document.CreateElement("SSN")
            ch.SetAttribute("Label", "SSAN:")
            ch.InnerText = s.Substring(9, 9)
            el.AppendChild(ch)
            ch = Document.CreateElement("TotWages")
            ch.SetAttribute("Label", "Total Wages:")
            ' Wages are 9 digits plus 2 decimals, joined and stripped as in the other records.
            txt = s.Substring(202, 9) & "." & s.Substring(211, 2)
            For i As Integer = 0 To txt.Length - 1
                If txt.Substring(i, 1) <> "0" Then txt = txt.Remove(0, i) : Exit For
            Next i
            If txt.StartsWith(".") Then txt = "0" & txt
            ch.InnerText = txt
            el.AppendChild(ch)
            ch = Document.CreateElement("Hours")
            ch.SetAttribute("Label", "Hours Worked:")
            ' Hours are three characters with no decimal point. "040" becomes "40", and "000"
            ' stays "000" because no character other than "0" is found.
            txt = s.Substring(337, 3)
            For i As Integer = 0 To txt.Length - 1
                If txt.Substring(i, 1) <> "0" Then txt = txt.Remove(0, i) : Exit For
            Next i
            ch.InnerText = txt
            el.AppendChild(ch)
            '/ set component totals
            tot = 5
            ProcessRecordRS = el
        End Function
#End Region

    End Class
End Namespace
