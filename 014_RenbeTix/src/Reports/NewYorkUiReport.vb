' Writes a New York combined wage file of 512-character records. BuildReport writes a transmitter
' record first. For each selected company it then writes a company record, one RS employee record
' per employee, and an RU total record carrying that company's employee count. It ends with a
' final record derived from the last company's document. The transmitter and company records are
' produced by editing the base submitter and company records in place, while the employee and
' total records are built from blank strings. ReservedCounter links the employee loop to
' BuildTotalRecord, so each total record must follow its company's employee records.
Option Explicit On

Imports RenbeTix
Imports RenbeTix.Support
Imports System.Text
Imports System.Xml

Namespace Reports
Friend Class NewYorkUiReport : Inherits MagneticMediaReport
    Private Shared StateDescription As String = "NY UI "

    Friend Sub New()
        MyBase.New()
        Me.ReportCode = StateDescription
        Me.RecordLength = 512
    End Sub

    Friend Shared Function GetReportFileName() As String
        Return "NYWRFED.RPT"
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
        Dim xmlRE As NewYorkCombinedReturn

        r1 = Nothing
        Me.InitializeReport(xml)

        Try
            If Me.OpenOutputFile() = True Then
                '//Writes the Transmitter Record
                Me.WriteRecord(Me.BuildTransmitterRecord())
                For idxCos = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(idxCos) = intIndex Then
                        r1 = xml
                    Else
                        rCo = clsCMain.OpenCompany(cEnum.OpenCoCaller.N09Reports, CompanyIds(idxCos), "")

                        If rCo = cEnum.OpenCoResults.Open Or rCo = cEnum.OpenCoResults.Success Then
                            xmlRE = New NewYorkCombinedReturn
                            xmlRE.SetDates(PeriodStart, PeriodEnd)

                            xmlRE.BuildReportXml22()
                            r1 = xmlRE.RpXML
                        Else
                            ' When a company cannot be opened, an error is logged and the company
                            ' is skipped with no records written.
                            ReportLogger.WriteLine("  Error: Company could not be opened.")
                            Continue For
                        End If
                    End If

                    ReportLogger.WriteLine("")
                    ReportLogger.WriteLine(r1.SelectSingleNode("//Company/Name").InnerText)

                    Me.WriteRecord(Me.BuildCompanyRecord10(r1))

                    Me.TotalCompanies = Me.TotalCompanies + 1

                    ' Reset for each company so the RU record and the log line count only this
                    ' company's employees.
                    Me.ReservedCounter = 0

                    For i = 1 To CInt(r1.SelectSingleNode("//WageList/LastPage").InnerText)
                        eEmployees = r1.SelectNodes("//Page[@Number=" & i & "]/Employee")
                        For Each xmlEmployee In eEmployees
                            Me.WriteRecord(Me.BuildEmployeeWageRecord(r1, xmlEmployee))
                            Me.ReservedCounter = Me.ReservedCounter + 1
                            Me.TotalEmployees = Me.TotalEmployees + 1
                        Next
                    Next

                    Me.WriteRecord(Me.BuildTotalRecord())

                    ReportLogger.WriteLine("Total RS Records (Employees): " & Me.ReservedCounter)

                Next

                ' r1 holds the last company processed, and its document seeds the final record.
                Me.WriteRecord(Me.BuildFinalStateRecord(r1))

            End If
        Finally
            Me.CloseFile(intIndex, False)
        End Try
    End Sub
    Private Function BuildTransmitterRecord() As StringBuilder
        Dim rec As StringBuilder
        Dim gResults As String

        rec = Me.BuildSubmitterRecord()

        ' The 11 characters at position 2 are replaced with the transmitter FEIN from the
        ' registry, with dashes removed and padded on the right to 11. An invalid value is only
        ' logged.
        rec.Remove(2, 11)
        gResults = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "FEIN", "")
        gResults = gResults.Replace("-", "")
        If Me.IsValidTaxIdPrefix(gResults, True) = False Then
            ReportLogger.WriteLine("  Error: Transmitter's FEIN is missing or invalid.")
        End If
        gResults = gResults.PadRight(11, " "c)

        rec.Insert(2, gResults)

        '//Blank spaces
        rec.Remove(13, 203)
        rec.Insert(13, New String(" "c, 203))

        rec.Remove(346, 49)
        rec.Insert(346, New String(" "c, 49))
        '//Fax
        rec.Remove(488, 24)
        ' Parentheses, dashes and spaces are removed, so "(123) 456-7890" is written as
        ' "1234567890" in place of the 24 removed characters.
        gResults = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "FAX", "")
        gResults = gResults.Replace("(", "")
        gResults = gResults.Replace(")", "")
        gResults = gResults.Replace("-", "")
        gResults = gResults.Replace(" ", "")
        rec.Insert(488, gResults)

        Return rec
    End Function
    ''' <summary>
    ''' Edits the base company record in place. It blanks characters 2 to 6, writes the FEIN at 7,
    ''' blanks 18 to 38, and writes the uppercased name at 39 and the quarter and year at 173. It
    ''' then blanks the rest through 511.
    ''' </summary>
    Protected Function BuildCompanyRecord10(ByVal r1 As XmlDocument) As StringBuilder
        Dim gResults As String
        Dim rec As StringBuilder

        rec = Me.BuildCompanyRecordRE(r1)
        rec.Remove(2, 5)
        rec.Insert(2, New String(" "c, 5))

        '//Company FEIN
        rec.Remove(7, 11)
        gResults = r1.SelectSingleNode("//Company/FEIN").InnerText
        ' The FEIN is checked with its dashes still in place and loses them only when written. An
        ' invalid value is only logged.
        If Me.IsValidTaxIdPrefix(gResults, False) = False Then
            ReportLogger.WriteLine("  Error: Company's FEIN is missing or invalid.")
        End If
        gResults = gResults.Replace("-", "").PadRight(11, " "c)
        rec.Insert(7, gResults)

        rec.Remove(18, 21)
        rec.Insert(18, New String(" "c, 21))
        '//Company Name
        rec.Remove(39, 79)
        gResults = r1.SelectSingleNode("//Company/Name").InnerText
        If gResults.Trim.Length = 0 Then
            ReportLogger.WriteLine("  Error: Company's name is missing.")
        End If
        gResults = gResults.ToUpper.PadRight(79, " "c)
        ' The name is padded and cut to exactly 79 characters.
        If gResults.Length > 79 Then gResults = gResults.Substring(0, 79)
        rec.Insert(39, gResults)

        rec.Remove(173, 5)
        gResults = r1.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        gResults = gResults & r1.SelectSingleNode("//ReportPeriod/Year").InnerText
        ' Writes the quarter followed by the full year text, replacing the five removed
        ' characters.
        rec.Insert(173, gResults)

        rec.Remove(178, 334)
        rec.Insert(178, New String(" "c, 334))

        Return rec
    End Function
    Private Function BuildEmployeeWageRecord(ByVal r1 As XmlDocument, ByVal reNode As XmlNode) As StringBuilder
        Dim gResults As String
        Dim gNames As String

        ' gNames is used only in the error message, in the form "LAST, FIRST M."; LastName "A",
        ' FirstName "B" and MiddleName "CD" read "A, B C.".
        gNames = reNode.SelectSingleNode("LastName").InnerText.Trim
        gResults = reNode.SelectSingleNode("FirstName").InnerText.Trim

        If gResults.Length > 0 Then gNames = gNames & ", " & gResults
        gResults = reNode.SelectSingleNode("MiddleName").InnerText.Trim
        If gResults.Length > 0 Then gNames = gNames & " " & gResults.Substring(0, 1) & "."

        ' Starts with 512 spaces. Each Insert pushes them to the right, so the fields follow each
        ' other in order ahead of the blank tail.
        Dim rec As New StringBuilder(New String(" "c, 512))

        rec.Insert(0, "RS")

        gResults = r1.SelectSingleNode("//TaxState").InnerText
        gResults = Me.GetStateCode(gResults)
        rec.Insert(2, gResults)

        rec.Insert(4, New String(" "c, 5))

        gResults = reNode.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
        ' A missing or invalid SSN is logged and written as nine zeros.
        If gResults = "" Or Me.IsValidSsn(gResults) = False Then
            ReportLogger.WriteLine("  Error: " & gNames & "  social security number is missing or invalid.")
            gResults = "000000000"
        End If
        rec.Insert(9, gResults)

        '//First Name
        gResults = reNode.SelectSingleNode("FirstName").InnerText.ToUpper.PadRight(15, " "c)
        ' Each name part is uppercased, padded and then cut to its field width: 15 for first, 15
        ' for middle, 20 for last and 4 for the suffix.
        If gResults.Length > 15 Then gResults = gResults.Substring(0, 15)
        rec.Insert(18, gResults)

        '//Middle name/initial
        gResults = reNode.SelectSingleNode("MiddleName").InnerText.ToUpper.PadRight(15, " "c)
        If gResults.Length > 15 Then gResults = gResults.Substring(0, 15)
        rec.Insert(33, gResults)

        '//Last Name
        gResults = reNode.SelectSingleNode("LastName").InnerText.ToUpper.PadRight(20, " "c)
        If gResults.Length > 20 Then gResults = gResults.Substring(0, 20)
        rec.Insert(48, gResults)

        gResults = reNode.SelectSingleNode("Suffix").InnerText.ToUpper.PadRight(4, " "c)
        If gResults.Length > 4 Then gResults = gResults.Substring(0, 4)
        rec.Insert(68, gResults)
        rec.Insert(72, New String(" "c, 130))

        gResults = reNode.SelectSingleNode("UIWages").InnerText
        gResults = gResults.Replace(CStr(DecimalSeparator), "").PadLeft(11, PaddingChar)
        ' The decimal separator is removed, so wages are written as cents padded to 11.
        rec.Insert(202, gResults)

        rec.Insert(213, New String(" "c, 29))
        rec.Insert(242, "W")
        rec.Insert(243, New String(" "c, 32))

        '//Wage
        If r1.SelectSingleNode("//ReportPeriod/Quarter").InnerText = "4" Then
            ' Withholding wages and tax are filled only in the fourth quarter. In other quarters
            ' each field gets eleven padding characters.
            gResults = reNode.SelectSingleNode("WHWages").InnerText
            gResults = gResults.Replace(CStr(DecimalSeparator), "")
            gResults = gResults.PadLeft(11, PaddingChar)
        Else
            gResults = New String(PaddingChar, 11)
        End If
        rec.Insert(275, gResults)
        '//Withheld Tax
        If r1.SelectSingleNode("//ReportPeriod/Quarter").InnerText = "4" Then
            gResults = reNode.SelectSingleNode("WHAmount").InnerText
            gResults = gResults.Replace(CStr(DecimalSeparator), "")
            gResults = gResults.PadLeft(11, PaddingChar)
        Else
            gResults = New String(PaddingChar, 11)
        End If
        rec.Insert(286, gResults)

        Return rec
    End Function

    ''' <summary>
    ''' Builds a record of RU and this company's employee count zero-padded to seven (42 becomes
    ''' "0000042"), followed by blanks. The Length assignment leaves exactly 512 characters.
    ''' </summary>
    Private Function BuildTotalRecord() As StringBuilder
        Dim gResults As String = ""
        Dim stb As StringBuilder

        stb = New StringBuilder(New String(" "c, 512))
        stb.Insert(0, "RU")

        gResults = CStr(Me.ReservedCounter).PadLeft(7, "0"c)
        stb.Insert(2, gResults)

        stb.Insert(9, New String(" "c, 503))

        stb.Length = 512

        Return stb

    End Function
    ''' <summary>
    ''' Keeps only the first two characters of the base final record and blanks the remaining 510.
    ''' </summary>
    Private Function BuildFinalStateRecord(ByVal xml As XmlDocument) As StringBuilder
        Dim gStates As StringBuilder = Me.BuildRecordF(xml)
        gStates.Remove(2, 510)
        gStates.Insert(2, New String(" "c, 510))
        Return gStates
    End Function
End Class
End Namespace
