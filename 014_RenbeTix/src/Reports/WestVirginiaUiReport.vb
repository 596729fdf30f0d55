' Writes a West Virginia unemployment-insurance wage file of 275-character records by overwriting
' fields in the base class's generic records. WriteReport writes a file record and a header record
' once. Then, for each company that is the current one or opens successfully, it writes a
' start-employer record, one wage detail per employee and an employer total. A file total comes
' last. The employer total adds subject wages into ReservedTotalA, which the file total writes
' along with the employee and company counters.
Option Explicit On
Imports System.Xml
Imports System.Text
Imports System.IO

Namespace Reports
Friend Class WestVirginiaUiReport
    Inherits MagneticMediaReport

    Private Shared QxCoSuiCodeWV As String = "WV UI "

    Friend Sub New()
        ReportCode = QxCoSuiCodeWV
        RecordLength = 275
    End Sub

    ''' <summary>
    ''' The file name is fixed and does not depend on the period or the company.
    ''' </summary>
    Friend Shared Function GetFileName() As String
        Return "QTRWAGES.ES"
    End Function

    Friend Shared Function GetReportPrefix() As String
        GetReportPrefix = QxCoSuiCodeWV
    End Function

    ''' <summary>
    ''' The CmId company reuses d, and other companies are opened and rebuilt with
    ''' WestVirginiaUcReport for PeriodStart to PeriodEnd. Companies that fail to open are skipped
    ''' and not counted.
    ''' </summary>
    Friend Overloads Sub WriteReport(ByVal CmId As Integer, ByVal d As XmlDocument)
        Dim nRs As XmlNode
        Dim r As XmlDocument = Nothing
        Dim i As Integer

        Dim ra As RenbeTix.Support.cEnum.OpenCoResults
        Dim uiRepXML As WestVirginiaUcReport

        InitializeReport(d)
        Try
            If OpenOutputFile() Then
                WriteRecord(BuildFileDefRecord())
                WriteRecord(BuildUIStartRecord())

                For i = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(i) = CmId Then
                        r = d
                    Else
                        ra = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.isRepWriteXML, CompanyIds(i), "")
                        If ra = RenbeTix.Support.cEnum.OpenCoResults.AlreadyOpen Or ra = RenbeTix.Support.cEnum.OpenCoResults.OpenedOK Then
                            uiRepXML = New WestVirginiaUcReport
                            uiRepXML.SetDates(PeriodStart, PeriodEnd)
                            uiRepXML.BuildReportData()
                            r = uiRepXML.RpXML
                        Else
                            Continue For
                        End If
                    End If
                    ReportLogger.Write("")
                    ReportLogger.Write(r.SelectSingleNode("//Company/Name").InnerText)
                    ' WRITE OUT D2
                    WriteRecord(BuildStartEmployerRecord(r))
                    TotalCompanies += 1 '(COUNT FOR BOTTOM OF FILE RECORD)
                    ReservedCounter = 0


                    ' ReservedCounter restarts for each company, while TotalEmployees runs across
                    ' all companies; pages go from 1 to LastPage by their Number attribute.
                    For p As Integer = 1 To CInt(r.SelectSingleNode("//WageList/LastPage").InnerText) '//LastPage
                        For Each nRs In r.SelectNodes("//Page[@Number=" & p & "]/Employee")
                            WriteRecord(UIDetail(r, nRs))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next

                    ' Write Employer Total Record
                    WriteRecord(UIETotal(r))
                    ReportLogger.Write("Total S Records (Employees): " & ReservedCounter)
                Next
                ' Write UI Total Record
                WriteRecord(UITTotal(r))
            End If
        Finally
            ' Runs even when a missing node throws while a record is being built.
            CloseFile(CmId, False)
        End Try
    End Sub


    ''' <summary>
    ''' Blanks offsets 5–19, 163–192 and 203–274 of the base transmitter record.
    ''' </summary>
    Private Function BuildFileDefRecord() As StringBuilder
        Dim tSb As StringBuilder

        tSb = BuildTransmitterRecord()
        tSb.Remove(5, 15) '   Blank
        tSb.Insert(5, Space(15))
        tSb.Remove(163, 30)  '   Blank
        tSb.Insert(163, Space(30))

        tSb.Remove(203, 72)  '   Blank
        tSb.Insert(203, Space(72))

        Return tSb

    End Function

    ''' <summary>
    ''' Blanks offsets 5–13 and 34–37 of the base file header record.
    ''' </summary>
    Private Function BuildUIStartRecord() As StringBuilder
        Dim tSb As StringBuilder

        tSb = BuildFileHeaderRecordB()
        tSb.Remove(5, 9) '   Blank
        tSb.Insert(5, Space(9))
        tSb.Remove(34, 4)  '   Blank
        tSb.Insert(34, Space(4))

        Return tSb

    End Function

    ''' <summary>
    ''' Blanks 165 characters from offset 5 and offsets 189–274, and places the UI account at 172.
    ''' The account loses dashes, slashes, backslashes and spaces. It is cut to 15 characters when
    ''' longer and otherwise left-padded with PadChar, so "12-345 6" becomes "123456" right-aligned
    ''' in the 15-character field.
    ''' </summary>
    Private Function BuildStartEmployerRecord(ByVal d As XmlDocument) As StringBuilder
        Dim tSb As StringBuilder

            '    D2:== Start Employer Record
            tSb = BuildCompanyRecord(d).Remove(5, 165).Insert(5, Space(165))               ' Not used
            tSb = tSb.Remove(172, 15)
            Dim t As String
            t = d.SelectSingleNode("//Company/StateAccountUI").InnerText
            t = t.Replace("-", "").Replace("/", "").Replace("\", "").Replace(" ", "")
            If t.Length > 15 Then
                t = t.Substring(0, 15)
            Else
                t = t.PadLeft(15, PadChar)
            End If
            tSb = tSb.Insert(172, t)                                               '  UI account number
            tSb = tSb.Remove(189, 86).Insert(189, Space(86))                 ' Not Used

            Return tSb
        End Function

    ''' <summary>
    ''' Detail records add nothing to the running totals. Wages are padded with "0" rather than
    ''' PadChar, so "850.25" becomes "00000000085025". Offsets 63–145 are blanked, and the account
    ''' at 146 follows the same cleaning and 15-character rule as the start-employer record.
    ''' </summary>
    Private Function UIDetail(ByVal d As XmlDocument, ByVal nn As XmlNode) As StringBuilder
        Dim tSb As StringBuilder = BuildEmployeeRecord(d, nn)
        tSb = tSb.Remove(49, 14)
        '   D4: 49 - 14   N     Total Wages in Calendar Quarter
        Dim s As String = nn.SelectSingleNode("UIWages").InnerText
        s = s.Replace(CStr(DecimalSeparator), "").PadLeft(14, "0"c)
        tSb = tSb.Insert(49, s)

        tSb = tSb.Remove(63, 83)
        tSb = tSb.Insert(63, Space(83))

        tSb = tSb.Remove(146, 15) '   UI account number
        s = d.SelectSingleNode("//Company/StateAccountUI").InnerText
        s = s.Replace("-", "").Replace("/", "").Replace("\", "").Replace(" ", "")
        If s.Length > 15 Then
            s = s.Substring(0, 15)
        Else
            s = s.PadLeft(15, PadChar)
        End If

        tSb = tSb.Insert(146, s)
        Return tSb
    End Function
    ''' <summary>
    ''' Keeps only the subject wages at offset 12 and blanks the rest. The padded amount is added to
    ''' ReservedTotalA, so the file total sums subject wages per company, not per employee.
    ''' </summary>
    Private Function UIETotal(ByVal d As XmlDocument) As StringBuilder
        Dim tSb As StringBuilder = BuildTotalRecord(d)
        Dim s As String
        tSb = tSb.Remove(1, 11)
        tSb = tSb.Insert(1, Space(11))                                  ' Not applicable
        tSb = tSb.Remove(12, 14)                                '   Total Sub. Wages for Company in Calendar Quarter
        s = d.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
        s = s.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
        tSb = tSb.Insert(12, s)
        ReservedTotalA += CLng(s)
        tSb = tSb.Remove(26, 249)
        tSb = tSb.Insert(26, Space(249))  ' Not used

        Return tSb
    End Function

    ''' <summary>
    ''' Writes TotalEmployees at 1, TotalCompanies at 11 and ReservedTotalA at 25, each left-padded
    ''' with PadChar, and blanks the rest. It reads only the counters, so it must follow all
    ''' employer totals.
    ''' </summary>
    Private Function UITTotal(ByVal d As XmlDocument) As StringBuilder
        Dim tSb As StringBuilder
        tSb = BuildFinalRecord(d)
        tSb = tSb.Remove(1, 10)
        Dim tRc As String
        tRc = CStr(TotalEmployees).PadLeft(10, PadChar)
        tSb = tSb.Insert(1, tRc)
        tSb = tSb.Remove(11, 10)
        tRc = CStr(TotalCompanies).PadLeft(10, PadChar)
        tSb = tSb.Insert(11, tRc)
        tSb = tSb.Remove(21, 4)  '  not used
        tSb = tSb.Insert(21, Space(4))
        tSb = tSb.Remove(25, 15)
        tRc = CStr(ReservedTotalA).PadLeft(15, PadChar)
        tSb = tSb.Insert(25, tRc)
        tSb = tSb.Remove(40, 235)
        tSb = tSb.Insert(40, Space(235))  '  Blank

        Return tSb
    End Function

End Class
End Namespace
