' Writes a New Jersey wage report with two record sizes. Each company gets a 160-character
' employer record starting with M, followed by 60-character employee records starting with B.
' BuildReport walks the selected companies, reusing the passed-in document for the current one,
' and writes no submitter, summary or final record. The shared RecordLength field is set to 160 by
' each employer record and to 60 by each employee record, so it matches whichever record was built
' last.
Option Explicit On

Imports RenbeTix
Imports RenbeTix.Support
Imports System.Text
Imports System.Xml

Namespace Reports
Friend Class NewJerseyUiReport : Inherits MagneticMediaReport
    Private Shared StateDescription As String = "NJ UI "

    Friend Sub New()
        MyBase.New()
        Me.ReportCode = StateDescription
        Me.RecordLength = 160
    End Sub
    Friend Shared Function GetReportFileName() As String
        ' The file name embeds the NJ magnetic authorization code between WR and .TXT.
        Return "WR" & cMM_XX_Transmitter.GetNjMagneticAuthorization() & ".TXT"
    End Function
    Friend Shared Function GetStateLabel() As String
        Return StateDescription
    End Function

    Friend Sub BuildReport(ByVal intIndex As Integer, ByVal xml As XmlDocument)
        Dim r1 As XmlDocument
        Dim rCo As cEnum.OpenCoResults
        Dim i, idxCos As Integer
        Dim eEmployees As XmlNodeList
        Dim xmlEmployee As XmlNode
        Dim xmlRE As NjWageReport
        r1 = Nothing
        Me.InitializeReport(xml)

        Try
            If Me.OpenOutputFile() = True Then
                For idxCos = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(idxCos) = intIndex Then
                        r1 = xml
                    Else
                        rCo = clsCMain.OpenCompany(cEnum.OpenCoCaller.N09Reports, CompanyIds(idxCos), "")

                        If rCo = cEnum.OpenCoResults.Open Or rCo = cEnum.OpenCoResults.Success Then
                            xmlRE = New NjWageReport
                            xmlRE.SetDates(PeriodStart, PeriodEnd)

                            xmlRE.BuildWrReport()
                            r1 = xmlRE.RpXML
                        Else
                            ' A company that cannot be opened is skipped without records or a log
                            ' entry.
                            Continue For
                        End If
                    End If

                    ReportLogger.WriteLine("")
                    ReportLogger.WriteLine(r1.SelectSingleNode("//Company/Name").InnerText)

                    Me.WriteRecord(Me.BuildEmployerRecord(r1))

                    Me.TotalCompanies = Me.TotalCompanies + 1

                    ' Reset for each company; it counts only this company's employee records for
                    ' the log line.
                    Me.ReservedCounter = 0

                    For i = 1 To CInt(r1.SelectSingleNode("//WageList/LastPage").InnerText)
                        eEmployees = r1.SelectNodes("//Page[@Number=" & i & "]/Employee")
                        For Each xmlEmployee In eEmployees
                            Me.WriteRecord(Me.BuildEmployeeWageRecord(r1, xmlEmployee))
                            Me.TotalEmployees = Me.TotalEmployees + 1
                            Me.ReservedCounter = Me.ReservedCounter + 1
                        Next
                    Next
                    ReportLogger.WriteLine("Total RS Records (Employees): " & Me.ReservedCounter)

                Next
            End If

        Finally
            Me.CloseFile(intIndex, False)
        End Try
    End Sub
    Private Function BuildEmployerRecord(ByVal xml As XmlDocument) As StringBuilder
        Me.RecordLength = 160
        ' Starts with 160 spaces. Each Insert pushes the spaces to the right, and the final Length
        ' assignment trims the surplus.
        Dim s As New StringBuilder(New String(" "c, Me.RecordLength))
        Dim gResults As String

        s.Insert(0, "M")

        gResults = xml.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "")
        gResults = gResults.Replace("/", "")
        gResults = gResults.Replace(" ", "")
        ' The account number is taken without dashes, slashes or spaces and cut to at most 12
        ' characters.
        If gResults.Length >= 12 Then gResults = gResults.Substring(0, 12)
        s.Insert(1, gResults)

        s.Insert(13, "  ")

        gResults = xml.SelectSingleNode("//Company/Name").InnerText
        gResults = gResults.ToUpper.PadRight(36, " "c)
        ' The name is uppercased, padded and cut so it fills exactly 36 characters.
        If gResults.Length > 36 Then gResults = gResults.Substring(0, 36)
        s.Insert(15, gResults)

        gResults = xml.SelectSingleNode("//Company/Street1").InnerText.ToUpper & " "
        gResults = gResults & xml.SelectSingleNode("//Company/Street2").InnerText.ToUpper
        gResults = gResults.PadRight(35, " "c)
        If gResults.Length > 35 Then gResults = gResults.Substring(0, 35)
        s.Insert(51, gResults)

        gResults = xml.SelectSingleNode("//Company/City").InnerText.ToUpper

        ' A blank city is logged as an error, but the record is still written.
        If gResults.Trim.Length = 0 Then
            ReportLogger.WriteLine("  Error: Company's city is missing.")
        End If

        If gResults.Length > 20 Then gResults = gResults.Substring(0, 20)
        s.Insert(86, gResults)

        gResults = xml.SelectSingleNode("//Company/State").InnerText
        s.Insert(106, gResults)

        s.Insert(108, "   ")

        gResults = xml.SelectSingleNode("//Company/PostalCode").InnerText
        gResults = gResults.Replace("-", "")
        gResults = gResults.PadRight(9, " "c)
        s.Insert(111, gResults)

        gResults = xml.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        ' Writes the quarter followed by the fourth character of the year text. Year must have at
        ' least four characters or Substring throws.
        gResults = gResults & xml.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(3, 1)
        s.Insert(120, gResults)

        gResults = xml.SelectSingleNode("//WageList/Employees").InnerText
        gResults = gResults.PadLeft(6, PaddingChar)
        s.Insert(122, gResults)

        gResults = xml.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
        gResults = gResults.Replace(CStr(DecimalSeparator), "")
        gResults = gResults.PadLeft(14, PaddingChar)
        s.Insert(128, gResults)

        '// FEIN
        gResults = xml.SelectSingleNode("//Company/FEIN").InnerText
        gResults = gResults.Replace("-", "")
        ' An invalid FEIN is only logged; the stripped value is written regardless.
        If Me.IsValidTaxIdPrefix(gResults, False) = False Then
            ReportLogger.WriteLine("  Error: Missing or invalid company FEIN.")
        End If
        s.Insert(142, gResults)
        'Authorization Code
        gResults = cMM_XX_Transmitter.GetNjMagneticAuthorization()
        ' An authorization code shorter than four characters after trimming is logged; a longer
        ' one is cut to four.
        If gResults.Trim.Length < 4 Then
            ReportLogger.WriteLine("  Error: Authorization number missing.")
        End If
        If gResults.Trim.Length > 4 Then gResults = gResults.Substring(0, 4)
        s.Insert(151, gResults)

        s.Insert(155, New String(" "c, 5))

        ' Drops the spaces pushed past the fields so the record is exactly 160 characters.
        s.Length = 160
        Return s
    End Function
    Private Function BuildEmployeeWageRecord(ByVal r1 As XmlDocument, ByVal reNode As XmlNode) As StringBuilder

        Dim gResults As String
        Dim s As StringBuilder

        ' Changes the shared record length to 60. BuildEmployerRecord sets it back to 160 before
        ' the next company's records.
        Me.RecordLength = 60
        s = New StringBuilder(New String(" "c, Me.RecordLength))

        '//Complete Name
        gResults = reNode.SelectSingleNode("LastName").InnerText.Trim

        '//First Name
        Dim gFN As String = reNode.SelectSingleNode("FirstName").InnerText.Trim
        ' The name is built as last, first and middle initial separated by spaces, then uppercased
        ' and fitted to 30 characters. LastName "A", FirstName "B" and MiddleName "CD" give "A B
        ' C".
        If gFN.Length > 0 Then
            gResults = gResults & " " & gFN
        End If

        '//Middle Name
        Dim gMN As String = reNode.SelectSingleNode("MiddleName").InnerText.Trim
        If gMN.Length > 0 Then
            gResults = gResults & " " & gMN.Substring(0, 1)
        End If

        s.Insert(0, "B")
        '// SSAN
        gFN = reNode.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
        ' A missing or invalid SSN is logged with the employee's name and written as nine zeros.
        If gFN = "" Or Me.IsValidSsn(gFN) = False Then
            ReportLogger.WriteLine("  Error: " & gResults & " SSAN is missing or invalid.")
            gFN = "000000000"
        End If
        s.Insert(1, gFN)
        '//Insert Name
        s.Insert(10, gResults.ToUpper.PadRight(30, " "c).Substring(0, 30))

        'Wages
        gFN = reNode.SelectSingleNode("UIWages").InnerText
        ' The decimal separator is removed, so "1234.56" becomes "123456" before padding to 12.
        gFN = gFN.Replace(CStr(DecimalSeparator), "")
        gFN = gFN.PadLeft(12, PaddingChar)
        s.Insert(40, gFN)
        'Weeks
        gFN = reNode.SelectSingleNode("Weeks").InnerText.PadLeft(2, PaddingChar)
        s.Insert(52, gFN)

        '  Filler
        s.Insert(54, New String(" "c, 6))

        ' Trims the trailing spaces so each employee record is exactly 60 characters.
        s.Length = 60
        Return s
    End Function

End Class
End Namespace
