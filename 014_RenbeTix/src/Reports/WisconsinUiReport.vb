' Writes a Wisconsin unemployment-insurance wage file made only of per-company records, with no
' file header or trailing total. For each company that is the current one or opens successfully,
' it writes one employer record and one detail record per employee. Records start from the base
' class's company and employee records and have fixed offsets overwritten. The company and
' employee counters are still incremented, although nothing in this file writes them out.
Option Explicit On
Imports System.Xml
Imports System.Text
Imports System.IO

Namespace Reports
Friend Class WisconsinUiReport
    Inherits MagneticMediaReport

    Private Shared QxCoSuiCodeWI As String = "WI UI "

    Friend Sub New()
        ReportCode = QxCoSuiCodeWI
        RecordLength = 275
    End Sub

    ''' <summary>
    ''' Returns at most six characters. It uses the stored WI UI account with dashes removed, so
    ''' "123-456-7" gives "123456". When that account is empty, it uses the company name with spaces
    ''' removed, cut to six.
    ''' </summary>
    Friend Shared Function GetStateAccountPrefix() As String
        Dim s As String = RenbeTix.clsCoState.GetAccountUI("WI").Replace("-", "")
        If s.Length > 0 Then
            If s.Length > 6 Then s = s.Substring(0, 6)
            GetStateAccountPrefix = s
        Else
            s = AppState.Session2.CompanyFormats.Name.Replace(" ", "")
            If s.Length > 6 Then s = s.Substring(0, 6)
            GetStateAccountPrefix = s
        End If
    End Function

    Friend Shared Function GetReportPrefix() As String
        GetReportPrefix = QxCoSuiCodeWI
    End Function

    ''' <summary>
    ''' Loops over CompanyIds, reusing d for CmId and rebuilding other companies' data with
    ''' WisconsinUcReport; those that fail to open are skipped. Nothing is written after the loop.
    ''' </summary>
    Friend Overloads Sub WriteReport(ByVal CmId As Integer, ByVal d As XmlDocument)
        Dim nRs As XmlNode
        Dim r As XmlDocument = Nothing
        Dim i As Integer

        Dim ra As RenbeTix.Support.cEnum.OpenCoResults
        Dim uiRepXML As WisconsinUcReport

        InitializeReport(d)
        Try
            If OpenOutputFile() Then
                For i = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(i) = CmId Then
                        r = d
                    Else
                        ra = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.isRepWriteXML, CompanyIds(i), "")
                        If ra = RenbeTix.Support.cEnum.OpenCoResults.AlreadyOpen Or ra = RenbeTix.Support.cEnum.OpenCoResults.OpenedOK Then
                            uiRepXML = New WisconsinUcReport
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
                    WriteRecord(BuildUIStartRecord(r))
                    TotalCompanies += 1 '(COUNT FOR BOTTOM OF FILE RECORD)
                    ReservedCounter = 0


                    For p As Integer = 1 To CInt(r.SelectSingleNode("//WageList/LastPage").InnerText) '//LastPage
                        For Each nRs In r.SelectNodes("//Page[@Number=" & p & "]/Employee")
                            WriteRecord(UIDetail(r, nRs))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next

                Next
            End If
        Finally
            ' Closes the file even if building a record throws.
            CloseFile(CmId, False)
        End Try

    End Sub


    ''' <summary>
    ''' Writes "S" at 158, "B" at 167, a fixed two-character code at 168 and "01" at 185, and blanks
    ''' the unused ranges. The UI account at 175 has dashes removed and is space-padded to 10. A
    ''' blank account is only logged, and the record is still written.
    ''' </summary>
    Private Function BuildUIStartRecord(ByVal d As XmlDocument) As StringBuilder
        Dim tSb As StringBuilder

            tSb = BuildCompanyRecord(d).Remove(1, 4).Insert(1, Space(4))                   '   Not applicable
            tSb = tSb.Remove(14, 144).Insert(14, Space(144))                '   Not applicable
            tSb = tSb.Remove(158, 1).Insert(158, "S")                       '  S total type of record defined as S
            tSb = tSb.Remove(159, 8).Insert(159, Space(8))                  '  Not applicable
            tSb = tSb.Remove(167, 1).Insert(167, "B")                       '  Reporting media indicator
        Dim t As String = d.SelectSingleNode("//TaxState").InnerText
        t = "55"
        tSb = tSb.Remove(168, 2).Insert(168, t)
        tSb = tSb.Remove(170, 5).Insert(170, Space(5))                           '  Not applicable
        tSb = tSb.Remove(175, 10)
        t = d.SelectSingleNode("//Company/StateAccountUI").InnerText
        If t.Trim.Length = 0 Then ReportLogger.Write("  Error: Company's UI account number is missing.")
        t = t.Replace("-", "")
        t = t.PadRight(10, " "c)
        tSb = tSb.Insert(175, t)                                               '  UI account number
        tSb = tSb.Remove(185, 2).Insert(185, "01")
        tSb = tSb.Remove(187, 88).Insert(187, Space(88))                 ' Not used

        Return tSb

    End Function

    ''' <summary>
    ''' Keeps the first 10 characters of the base employee record and rebuilds the name, state,
    ''' quarter and wage fields after them.
    ''' </summary>
    Private Function UIDetail(ByVal d As XmlDocument, ByVal nn As XmlNode) As StringBuilder
        Dim tSb As StringBuilder = BuildEmployeeRecord(d, nn)

        ' Truncate group
        tSb = tSb.Remove(10, 265)
        tSb = tSb.Remove(10, 27)

        '  D4:  10- 10  AN    Last Name
        Dim lName As String
        ' Each name is uppercased with periods and spaces removed, then fitted to an exact width.
        ' "De La Cruz" and "Ann Marie" give "DELACRUZ  ", a space, then "ANNMARIE": a 19-character
        ' field.
        lName = nn.SelectSingleNode("LastName").InnerText.ToUpper.Replace(".", "")
        lName = lName.Replace(" ", "")
        lName = lName.PadRight(10, " "c).Substring(0, 10)
        Dim FullName As String = lName & " "               '  Filler
        ' First Name Left Justified
        lName = nn.SelectSingleNode("FirstName").InnerText.ToUpper.Replace(".", "")
        lName = lName.Replace(" ", "")
        lName = lName.PadRight(8, " "c).Substring(0, 8)
        FullName = FullName & lName
        tSb = tSb.Insert(10, FullName)

        tSb = tSb.Remove(37, 86).Insert(37, Space(86))
        tSb = tSb.Remove(123, 2)
        '   D4: 123-    2  A     Tax State Code
        Dim s As String = d.SelectSingleNode("//TaxState").InnerText
        ' GetStateCode converts the TaxState text before it is placed at offset 123.
        s = GetStateCode(s)
        tSb = tSb.Insert(123, s)
        '   D4: 125-    2  A     Tax State Code for UI
        tSb = tSb.Remove(125, 2)
        tSb = tSb.Insert(125, "01")
        '   D4: 127-    4  N     Quarter (2 digit month & 2 digit year)
        tSb = tSb.Remove(127, 4)
        ' The leading // reads the document's ReportPeriod, not the employee node. A period ending
        ' in March 2009 gives "0309".
        s = Format(CDate(nn.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), "MMyy")
        tSb = tSb.Insert(127, s)
        '   D4: 131-    9  N     Wages, padded left with zeros
        tSb = tSb.Remove(131, 9)
        s = nn.SelectSingleNode("UIWages").InnerText
        ' Zero-padded to nine characters, so "1234.56" with a "." separator becomes "000123456".
        s = s.Replace(CStr(DecimalSeparator), "").PadLeft(9, "0"c)
        tSb = tSb.Insert(131, s)

        '   D4: 140-  135  CA    Blank
        tSb = tSb.Remove(140, 135)
        tSb = tSb.Insert(140, Space(135))

        Return tSb

    End Function
End Class
End Namespace
