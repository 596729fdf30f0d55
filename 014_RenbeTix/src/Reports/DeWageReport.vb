' Writes the DE UI wage file as fixed-width records with RecordLength 275. WriteReport walks
' CompanyIds: the company matching intX uses the passed XML, other companies are opened and
' rebuilt through DeUc8Report, and those that fail to open are skipped. Each company gets one
' employer record from eUIDE_Data, followed by one employee record per Employee node, read page by
' page. Nothing is written before the first company or after the last. Both builders start from
' base-class records and overwrite fixed spans by removing text and inserting text of the same
' width.
Imports RenbeTix.Support
Namespace Reports
Friend Class DeWageReport
    Inherits MagneticMediaReport
    Private Shared gCoState As String = "DE UI "
    Friend Sub New()
        MyBase.New()

        Me.ReportCode = gCoState
        Me.RecordLength = 275

    End Sub
    Friend Shared Function OutputFileName() As String
        Dim oStr As String = "UIWAGE.txt"

        Return oStr
    End Function
    Friend Shared Function UiPrefix() As String
        Dim oStr As String = gCoState
        Return oStr
    End Function

#Region " eUIDE Main "
    Friend Sub WriteReport(ByVal intX As Integer, ByVal XML As Xml.XmlDocument)
        Dim res As cEnum.OpenCoResults
        Dim iCo As Integer

        Dim oXML As Xml.XmlDocument = Nothing
        Me.InitializeReport(XML)
        Dim nodeEmployee As Xml.XmlNode
        Dim EEE As DeUc8Report
        Dim iPage As Integer
        Try
            If Me.OpenOutputFile() Then

                For iCo = 0 To CompanyIds.GetUpperBound(0)
                    'do co stuff here.
                    If CompanyIds(iCo) = intX Then
                        ' The caller's document is reused for its own company; any other company
                        ' is opened and its XML rebuilt for the report period.
                        oXML = XML
                    Else
                        res = RenbeTix.clsCMain.OpenCompany(cEnum.OpenCoCaller.eTaxFiling, _
                                CompanyIds(iCo), "")
                        If res = cEnum.OpenCoResults.eSuccess Or res = cEnum.OpenCoResults.eSuccessClosedByUser Then
                            EEE = New DeUc8Report
                            EEE.SetDates(PeriodStart, PeriodEnd)
                            EEE.BuildReportXml15()
                            oXML = EEE.RpXML
                        Else
                            ' A company that fails to open produces no records and no log lines.
                            Continue For
                        End If
                    End If
                    ReportLogger.WriteToFilingHistoryLog("")
                    ReportLogger.WriteToFilingHistoryLog(oXML.SelectSingleNode("//Company/Name").InnerText)

                    Me.WriteRecord(Me.eUIDE_Data(oXML))
                    TotalCompanies += 1
                    ReservedCounter = 0
                    ' Pages run from 1 to LastPage, and each page's Employee nodes are written in
                    ' document order.
                    For iPage = 1 To CInt(oXML.SelectSingleNode("//WageList/LastPage").InnerText)
                        For Each nodeEmployee In oXML.SelectNodes("//Page[@Number=" & iPage & "]/Employee")
                            Me.WriteRecord(eUIDE_Employee(oXML, nodeEmployee))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next
                Next

            End If
        Finally
            ' The file is closed in Finally, so a failure while building a record still releases
            ' it.
            CloseFile(intX, False)
        End Try

    End Sub
#End Region
#Region " eUIDE States "
    ''' <summary>
    ''' Rewrites the employer record. It places the period-end date as month plus two-digit year
    ''' (four characters) at index 1 and the six-digit account number at 16. Every other rewritten
    ''' span is filled with spaces, apart from two FillerZero characters at 160. The 113 blanks at
    ''' 162 run to the end of the 275-character record.
    ''' </summary>
    Private Function eUIDE_Data(ByVal XML As Xml.XmlDocument) As Text.StringBuilder
        Dim rtrn, sb As Text.StringBuilder
        Dim strID As String = ""
        sb = BuildCompanyRecord(XML)
        sb.Remove(1, 4) 'tax year/quarter
        strID = Format(CDate(XML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), "MMyy")

        sb.Insert(1, strID)

        sb.Remove(14, 2)  'leave blank
        sb.Insert(14, New String(" ", 2))

        'accountnumber
        sb.Remove(16, 6)
        ' Only hyphens and spaces are stripped here; slashes stay in the value.
        strID = XML.SelectSingleNode("//Company/StateAccountUI").InnerText
        strID = strID.Replace("-", "")
        strID = strID.Replace(" ", "")

        ' A value that is not six numeric characters is logged and replaced by "000000", which
        ' keeps the six-character span the same width; "12-3456" becomes "123456" and passes,
        ' while "12345" fails.
        If Not strID.Trim.Length = 6 Or Not IsNumeric(strID) Then
            ReportLogger.WriteToFilingHistoryLog("  Error: Company's UI account number is incorrect length or format.")
            strID = "000000"
        End If

        sb.Insert(16, strID)

        sb.Remove(22, 1)
        sb.Insert(22, New String(" "c, 1))
        sb.Remove(73, 87)
        sb.Insert(73, New String(" "c, 87))
        sb.Remove(160, 2)  'col B
        sb.Insert(160, New String(Me.FillerZero, 2))
        sb.Remove(162, 113)
        sb.Insert(162, New String(" "c, 113))

        rtrn = sb
        Return rtrn

    End Function
    ''' <summary>
    ''' Overwrites the name, state, period, wage and weeks fields of the common employee record. The
    ''' 27 characters removed at index 10 are refilled by first initial, middle initial, one space
    ''' and a 24-character last name (1+1+1+24 = 27), so later offsets stay aligned.
    ''' </summary>
    Private Function eUIDE_Employee(ByVal XML As Xml.XmlDocument, _
                                    ByVal nodeEmployee As Xml.XmlNode) As Text.StringBuilder
        Dim rtrn As Text.StringBuilder
        Dim sb As Text.StringBuilder = Me.BuildEmployeeRecord(XML, nodeEmployee)

        'Employee's First Name First Character
        sb.Remove(10, 27)
        Dim sSource As String
        sSource = nodeEmployee.SelectSingleNode("FirstName").InnerText.Trim
        If sSource.Length > 0 Then
            sSource = sSource.Substring(0, 1)
        Else
            ' A blank first name still yields one space, so the width holds.
            sSource = " "
        End If

        sb.Insert(10, sSource)

        'Employee's Middle Initial
        sSource = nodeEmployee.SelectSingleNode("MiddleName").InnerText.Trim
        If sSource.Length > 0 Then
            sSource = sSource.Substring(0, 1)
        Else
            sSource = " "
        End If
        sb.Insert(11, sSource)
        sb.Insert(12, New String(" "c, 1))
        'Employee's Last Name, Left Justified
        sSource = nodeEmployee.SelectSingleNode("LastName").InnerText.Trim
        ' Last names longer than 24 characters are cut, and shorter ones are padded with spaces;
        ' "Smith" is followed by 19 spaces.
        If sSource.Length > 24 Then
            sSource = sSource.Substring(0, 24)
        End If
        sSource = sSource.PadRight(24, " "c)

        sb.Insert(13, sSource)
        sb.Remove(37, 86)
        sb.Insert(37, New String(" "c, 86))
        sSource = XML.SelectSingleNode("//TaxState").InnerText

        sSource = Me.GetStateCode(sSource)

        ' The state code replaces two characters at 123, so the length holds only if
        ' GetStateCode returns exactly two characters.
        sb.Remove(123, 2)
        sb.Insert(123, sSource)
        sb.Remove(125, 2)
        sb.Insert(125, New String(" "c, 2))
        'period ending - date
        sb.Remove(127, 4)
        sSource = Format(CDate(XML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), "MMyy")
        sb.Insert(127, sSource)
        'Wages Paid in quarter
        sb.Remove(131, 9)
        sSource = nodeEmployee.SelectSingleNode("UIWages").InnerText
        ' The decimal separator is removed and the result padded to 9: "1234.56" becomes "123456",
        ' then three FillerZero characters are added in front.
        sSource = sSource.Replace(Me.DecimalSeparator, "").PadLeft(9, Me.FillerZero)
        sb.Insert(131, sSource)
        sb.Remove(140, 9)
        sb.Insert(140, New String(" "c, 9))
        sb.Remove(149, 2)
        ' Weeks is left-padded to two characters; a value already two or more characters long is
        ' inserted unchanged.
        sSource = nodeEmployee.SelectSingleNode("Weeks").InnerText.PadLeft(2, Me.FillerZero)
        sb.Insert(149, sSource)

        ' The final 124 blanks run from index 151 to the end of the 275-character record.
        sb.Remove(151, 124)
        sb.Insert(151, New String(" "c, 124))

        rtrn = sb
        Return rtrn

    End Function
#End Region

End Class
End Namespace
