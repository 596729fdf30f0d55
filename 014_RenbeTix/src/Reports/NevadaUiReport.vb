' Writes a fixed-width Nevada unemployment-insurance wage file made of 512-character records.
' BuildReport opens the output and may write a test record. It then writes a state data record
' derived from the submitter record. For each selected company it writes a company record, one
' wage-detail record per employee across all pages, and a summary record. A final record built
' from the last company's document closes the file. ReservedCounter carries each company's
' employee count from the employee loop into BuildSummaryRecord, so the summary must be built
' after that company's wage records.
Option Explicit On
Option Strict On

Imports RenbeTix
Imports RenbeTix.Support
Imports System.Text
Imports System.Xml

Namespace Reports
Friend Class NevadaUiReport : Inherits MagneticMediaReport
    ''' <summary>
    ''' This shared label serves both as the report code and as the value GetStateLabel returns to
    ''' callers.
    ''' </summary>
    Private Shared StateDescription As String = "NV UI "

    Friend Sub New()
        MyBase.New()
        Me.ReportCode = StateDescription
        Me.RecordLength = 512
    End Sub
    Friend Shared Function GetReportFileName() As String
        Return "W2REPORT"
    End Function
    Friend Shared Function GetStateLabel() As String
        Return StateDescription
    End Function

    ''' <summary>
    ''' intIndex identifies the company whose data is already in xml; every other id in CompanyIds
    ''' is opened and its report XML rebuilt here. The Finally block closes the file even when
    ''' opening it failed or a record builder throws.
    ''' </summary>
    Friend Sub BuildReport(ByVal intIndex As Integer, ByVal xml As XmlDocument)
        Dim r1 As XmlDocument
        Dim rCo As cEnum.OpenCoResults
        Dim i, idxCos As Integer
        Dim eEmployees As XmlNodeList
        Dim xmlEmployee As XmlNode
        Dim xmlRE As NevadaWageDetailReport
        r1 = Nothing
        Me.InitializeReport(xml)

        Try
            If Me.OpenOutputFile() = True Then
                'If this is the test, write a header record
                If CBool(AppState.RegistrySettings.GetSetting("Mag Media Submitter", "NV Test", "0")) Then
                    ' The registry setting defaults to "0", which CBool turns into False, so the
                    ' test record is written only when the setting converts to True.
                    Me.WriteRecord(Me.BuildTestRecord())
                End If
                '//State Data Record
                Me.WriteRecord(Me.BuildStateDataRecord())
                For idxCos = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(idxCos) = intIndex Then
                        ' The current company reuses the document passed in instead of being
                        ' reopened and regenerated.
                        r1 = xml
                    Else
                        rCo = clsCMain.OpenCompany(cEnum.OpenCoCaller.N09Reports, CompanyIds(idxCos), "")

                        If rCo = cEnum.OpenCoResults.Open Or rCo = cEnum.OpenCoResults.Success Then
                            xmlRE = New NevadaWageDetailReport
                            xmlRE.SetDates(PeriodStart, PeriodEnd)

                            xmlRE.BuildReportXml21()
                            r1 = xmlRE.RpXML
                        Else
                            ' A company that cannot be opened is skipped entirely, with no
                            ' records, no log lines and no count.
                            Continue For
                        End If
                    End If

                    ReportLogger.WriteLine("")
                    ReportLogger.WriteLine(r1.SelectSingleNode("//Company/Name").InnerText)

                    Me.WriteRecord(Me.BuildStateCompanyRecord(r1))

                    Me.TotalCompanies = Me.TotalCompanies + 1

                    Me.ReservedCounter = 0

                    ' Pages run from 1 to LastPage. A LastPage of "3" selects the employees under
                    ' Page 1, 2 and 3 in turn; a LastPage of "0" writes no wage records.
                    For i = 1 To CInt(r1.SelectSingleNode("//WageList/LastPage").InnerText)
                        eEmployees = r1.SelectNodes("//Page[@Number=" & i & "]/Employee")
                        For Each xmlEmployee In eEmployees
                            Me.WriteRecord(Me.BuildWageDetailRecord(r1, xmlEmployee))
                            Me.ReservedCounter = Me.ReservedCounter + 1
                            Me.TotalEmployees = Me.TotalEmployees + 1
                        Next
                    Next
                    ReportLogger.WriteLine("Total RS Records (Employees): " & Me.ReservedCounter)

                    Me.WriteRecord(Me.BuildSummaryRecord(r1))

                Next

                ' r1 still holds the document of the last company handled in the loop, so the
                ' final record takes its data from that company.
                Me.WriteRecord(Me.BuildRecordF(r1))
            End If

        Finally
            Me.CloseFile(intIndex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Starts from the submitter record and blanks characters 11 through 215 and the character at
    ''' 498. Each Remove is paired with an Insert of equal length, so the record length does not
    ''' change.
    ''' </summary>
    Private Function BuildStateDataRecord() As StringBuilder
        Dim rs As StringBuilder = Me.BuildSubmitterRecord()
        rs.Remove(11, 205)
        rs.Insert(11, New String(" "c, 205))

        rs.Remove(498, 1)
        rs.Insert(498, " ")
        Return rs
    End Function

    Private Function BuildStateCompanyRecord(ByVal xml As XmlDocument) As StringBuilder
        Dim rsu As StringBuilder = Me.BuildCompanyRecordRE(xml)

        rsu.Remove(2, 23)
        rsu.Insert(2, New String(" "c, 23))

        rsu.Remove(218, 23)
        rsu.Insert(218, New String(" "c, 294))

        Return rsu
    End Function
    ''' <summary>
    ''' Reuses the SSA employee record and overwrites fields in place. The record type becomes "WAGE
    ''' " (WAGE padded to five characters), several ranges are blanked, the UI account goes at 247
    ''' and tips at 337.
    ''' </summary>
    Private Function BuildWageDetailRecord(ByVal r1 As XmlDocument, ByVal reNode As XmlNode) As StringBuilder

        Dim reSP As StringBuilder = Me.BuildSsaRecord(r1, reNode)
        Dim gResults As String

        reSP.Remove(4, 5)
        gResults = "WAGE"
        gResults = gResults.PadRight(5, " "c)
        reSP.Insert(4, gResults)

        reSP.Remove(72, 124)
        reSP.Insert(72, New String(" "c, 124))

        reSP.Remove(226, 21)
        reSP.Insert(226, New String(" "c, 21))

        reSP.Remove(247, 9)
        ' Dashes, dots and spaces are stripped from the UI account before it is truncated and
        ' padded to nine characters.
        gResults = r1.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "").Replace(".", "").Replace(" ", "")
        If gResults.Length >= 8 Then
            gResults = gResults.Substring(0, 7)
        End If
        gResults = gResults.PadLeft(9, PaddingChar)
        reSP.Insert(247, gResults)

        reSP.Remove(256, 81)
        reSP.Insert(256, New String(" "c, 81))
        reSP.Remove(337, 9)

        gResults = reNode.SelectSingleNode("Tips").InnerText
        ' The decimal separator is dropped so amounts become whole cents: "12.50" becomes "1250"
        ' before padding to nine.
        gResults = gResults.Replace(CStr(DecimalSeparator), "").PadLeft(9, PaddingChar)
        reSP.Insert(337, gResults)

        Return reSP
    End Function
    Private Function BuildSummaryRecord(ByVal xml As XmlDocument) As StringBuilder
        Dim gResults As String
        ' The builder starts as RecordLength spaces, and each Insert pushes those spaces to the
        ' right. The fields therefore land in order one after another, with the blank tail
        ' following them.
        Dim s As New StringBuilder(New String(" "c, Me.RecordLength))

        s.Insert(0, "RS")
        gResults = xml.SelectSingleNode("//TaxState").InnerText
        gResults = Me.GetStateCode(gResults)
        s.Insert(2, gResults)

        gResults = "SUMM"
        gResults = gResults.PadRight(5, " "c)
        s.Insert(4, gResults)

        s.Insert(8, "  ")
        'FEIN
        gResults = xml.SelectSingleNode("//Company/FEIN").InnerText
        gResults = gResults.Replace("-", "")

        s.Insert(10, gResults.PadRight(9, " "c))

        s.Insert(19, " ")
        gResults = xml.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "").Replace(".", "").Replace(" ", "")
        If gResults.Length >= 8 Then
            gResults = gResults.Substring(0, 7)
        End If
        gResults = gResults.PadLeft(9, PaddingChar)
        s.Insert(20, gResults)

        s.Insert(29, " ")
        gResults = xml.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
        ' Only the month and four-digit year of the period end are kept, six characters in all.
        gResults = Format(CDate(gResults), "MMyyyy")
        s.Insert(30, gResults)

        s.Insert(36, " ")
        ' ReservedCounter here holds the number of wage records just written for this company,
        ' because BuildReport reset it before the employee loop.
        gResults = CStr(Me.ReservedCounter).PadLeft(7, PaddingChar)
        s.Insert(37, gResults)

        s.Insert(44, " ")
        gResults = xml.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
        gResults = gResults.Replace(CStr(DecimalSeparator), "").PadLeft(14, PaddingChar)
        ' ReservedTotalA, updated just below, is reset neither here nor in BuildReport, so it sums
        ' the subject wages of every company summarized in the run.
        s.Insert(45, gResults)
        'Accumulate subject wages
        Me.ReservedTotalA = Me.ReservedTotalA + CLng(gResults)

        s.Insert(59, " ")
        gResults = xml.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
        gResults = gResults.Replace(CStr(DecimalSeparator), "").PadLeft(14, PaddingChar)
        s.Insert(60, gResults)

        s.Insert(74, " ")
        gResults = xml.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
        gResults = gResults.Replace(CStr(DecimalSeparator), "").PadLeft(14, PaddingChar)
        s.Insert(75, gResults)

        s.Insert(89, New String(" "c, 14))

        s.Insert(103, xml.SelectSingleNode("//EmployeeCount/Month1").InnerText)
        s.Insert(110, " ")
        s.Insert(111, xml.SelectSingleNode("//EmployeeCount/Month2").InnerText)
        s.Insert(118, " ")
        s.Insert(119, xml.SelectSingleNode("//EmployeeCount/Month3").InnerText)
        s.Insert(126, " ")
        ' ReservedCounter counts only this company's employee records. Y is therefore set when
        ' this company has none.
        If Me.ReservedCounter = 0 Then
            s.Insert(127, "Y")
        Else
            s.Insert(127, " ")
        End If

        s.Insert(128, New String(" "c, 384))

        Return s
    End Function
    ''' <summary>
    ''' Builds a record of RS, the Nevada state code and TEST padded to five characters, followed by
    ''' blanks.
    ''' </summary>
    Private Function BuildTestRecord() As StringBuilder

        Dim rst As New StringBuilder(New String(" "c, Me.RecordLength))
        Dim gResults As String
        rst.Insert(0, "RS")
        gResults = Me.GetStateCode("NV")
        rst.Insert(2, gResults)

        rst.Insert(4, "TEST".PadRight(5, " "c))
        rst.Insert(8, New String(" "c, 504))

        Return rst
    End Function

End Class
End Namespace
