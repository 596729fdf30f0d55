' Writes the Ohio UI wage file as fixed-width records: one transmitter record first, then for each
' selected company an employer record, one record per employee and an employer total record, and a
' file total record at the end. ExportOhWages drives the pass. It takes each company's data from
' an XML wage report, using the caller's document for the current company and a newly built
' OhioWageReport for each other company. Each builder starts from a base-class record and
' overwrites fixed positions with Remove/Insert pairs of equal width, so later offsets stay where
' they are. The employer total builder adds into the shared Reserved totals that the file total
' record reads, so it has to run for every company before the file total is built.
Imports RenbeTix.Support

Namespace Reports
Friend Class OhUiWageExport
Inherits MagneticMediaReport
    '---------------------------------------------------------------------------
    ' File name/type:  CResults.vb / Visual Basic 
    ' Date last saved: 08/31/07
    ' Date last compiled: 08/31/07
    ' 
    ' Summary:  State form Oh UI 
    '---------------------------------------------------------------------------
    Private Shared ReportTitle As String = "OH UI "
#Region " Init and finalize "

    Friend Sub New()
        ReportCode = ReportTitle
        ' Every record in this export is 275 characters wide, and all the offsets the builders
        ' below write to fall inside that width.
        RecordLength = 275
        ' The amounts come from Format in the machine's culture, so its decimal separator is the
        ' one the builders drop.
        DecimalSeparator = CChar(System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
    End Sub

#End Region

#Region " Shared (static) methods "
    Friend Shared Function FileName() As String
        Return "UIWAGE.TXT" '*** control file name ***
    End Function
    Friend Shared Function HeaderText() As String
        Return ReportTitle
    End Function
#End Region
    ''' <summary>
    ''' lnFileID is compared with each entry of CompanyIds and is also passed to CloseFile. RptDoc
    ''' is the report already built for that company.
    ''' </summary>
    Friend Sub ExportOhWages(ByVal lnFileID As Integer, ByVal RptDoc As System.Xml.XmlDocument)
        Dim IndivFileID As cEnum.OpenCoResults
        Dim i As Integer
        Dim XmlDoc As System.Xml.XmlDocument = Nothing  '--- pre-declaration for later reference
        ' Runs before the loop, which reads CompanyIds, PeriodStart and PeriodEnd.
        InitializeReport(RptDoc)
        Dim Xn As System.Xml.XmlNode
        Dim cReport As OhioWageReport
        Try
            ' If the output file does not open, nothing is written, but the Finally block still
            ' calls CloseFile.
            If OpenOutputFile() Then
                ' The transmitter record is written once, ahead of every company.
                WriteRecord(BuildTransmitterRecord())
                For i = 0 To CompanyIds.GetUpperBound(0)
                    ' The company the caller already reported on reuses RptDoc instead of being
                    ' built again.
                    If CompanyIds(i) = lnFileID Then
                        XmlDoc = RptDoc    ' --- XmlDoc is set to RptDoc
                    Else
                        ' Every other company is opened and its Ohio report is rebuilt for the
                        ' same period. A company that neither opens nor is already open is
                        ' skipped: it writes no records and does not add to TotalCompanies.
                        IndivFileID = RenbeTix.clsCMain.OpenCompany(cEnum.OpenCoCaller.MagneticMedia, CompanyIds(i), "")
                        If IndivFileID = cEnum.OpenCoResults.Opened Or IndivFileID = cEnum.OpenCoResults.AlreadyOpen Then
                            cReport = New OhioWageReport()
                            cReport.SetDates(PeriodStart, PeriodEnd)
                            cReport.BuildReport()
                            XmlDoc = cReport.RpXML
                        Else
                            Continue For
                        End If

                    End If
                    ReportLogger.WriteLine("")
                    ReportLogger.WriteLine(XmlDoc.SelectSingleNode("//Company/Name").InnerText)
                    WriteRecord(BuildEmployerRecord(XmlDoc))
                    ' TotalCompanies and TotalEmployees run across the whole file and end up in
                    ' the file total record. ReservedCounter restarts for each company and only
                    ' feeds the log line.
                    TotalCompanies += 1
                    ReservedCounter = 0
                    ' Employees are read page by page from 1 to LastPage, so their order in the
                    ' file follows the report's pages, and a LastPage of 0 writes no employee
                    ' records. With j = 2 the query is //Page[@Number=2]/Employee.
                    For j As Integer = 1 To CType(XmlDoc.SelectSingleNode("//WageList/LastPage").InnerText, Integer)
                        For Each xn In XmlDoc.SelectNodes("//Page[@Number=" & j & "]/Employee")
                            WriteRecord(BuildEmployeeWageRecord(XmlDoc, xn)) '--- S record
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next
                    ' Written after the employees because BuildEmployerTotalRecord also adds this
                    ' company's wages and monthly head counts into the file-wide totals.
                    WriteRecord(BuildEmployerTotalRecord(XmlDoc))
                    ReportLogger.WriteLine("Total S Records (Employees): " & CStr(ReservedCounter))
                Next

                ' Built from the last company's document, while its count, wage and head-count
                ' fields come from the totals gathered across all companies.
                WriteRecord(BuildFileTotalRecord(XmlDoc))
            End If
        Finally
            ' Runs whether or not the file opened and whether or not a record failed.
            CloseFile(lnFileID, False)
        End Try

    End Sub

#Region " Make records "
    ''' <summary>
    ''' Blanks position 159 and blanks position 255. Writes the company's UI account number into the
    ''' 15 characters at 172 with hyphens removed, right-aligned with PadChar, so "12-3456" becomes
    ''' "123456" with nine pad characters before it. PadLeft never truncates, so a number longer
    ''' than 15 characters would push the later positions along.
    ''' </summary>
    Private Function BuildEmployerRecord(ByVal xmlDoc As System.Xml.XmlDocument) As System.Text.StringBuilder
        Dim sBuilder As System.Text.StringBuilder = BuildCompanyRecord(xmlDoc)
        sBuilder.Remove(159, 1)
        sBuilder.Insert(159, " ")
        sBuilder.Remove(172, 15) '*** State's Emp Num
        Dim wsValue As String = xmlDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
        wsValue = wsValue.Replace("-", "")
        wsValue = wsValue.PadLeft(15, PadChar)
        sBuilder.Insert(172, wsValue)
        sBuilder.Remove(255, 1)
        sBuilder.Insert(255, " ")
        Return sBuilder
    End Function
    ''' <summary>
    ''' Every amount field drops the decimal separator and is right-aligned with PadChar in 14
    ''' positions, so "1234.56" becomes "123456" with eight pad characters before it. The same
    ''' UIWages value fills both the total wage field and the covered wage field.
    ''' </summary>
    Private Function BuildEmployeeWageRecord(ByVal xmlDoc As System.Xml.XmlDocument, ByVal xNode As System.Xml.XmlNode) As System.Text.StringBuilder
        Dim sBuilder As System.Text.StringBuilder = BuildEmployeeRecord(xmlDoc, xNode)
        sBuilder.Remove(1, 9) '*** SSN 
        Dim wsValue As String = xNode.SelectSingleNode("SSAN").InnerText
        wsValue = wsValue.Replace("-", "")
        wsValue = wsValue.Trim
        ' A blank SSN, or one that IsValidSsn rejects, is replaced by "I" and eight spaces, which
        ' keeps the nine-character width of the field.
        If wsValue = "" Or Not IsValidSsn(wsValue) Then wsValue = "I" & New String(" "c, 8)
        sBuilder.Insert(1, wsValue)
        sBuilder.Remove(49, 14) '*** Total Wages 
        wsValue = xNode.SelectSingleNode("UIWages").InnerText
        wsValue = wsValue.Replace(CStr(DecimalSeparator), "")
        wsValue = wsValue.PadLeft(14, PadChar)
        sBuilder.Insert(49, wsValue)
        sBuilder.Remove(63, 14) '*** Covered Wages
        wsValue = xNode.SelectSingleNode("UIWages").InnerText
        wsValue = wsValue.Replace(CStr(DecimalSeparator), "")
        wsValue = wsValue.PadLeft(14, PadChar)
        sBuilder.Insert(63, wsValue)
        sBuilder.Remove(77, 14) '*** Excess Wages
        wsValue = xNode.SelectSingleNode("UIExcessWages").InnerText
        wsValue = wsValue.Replace(CStr(DecimalSeparator), "")
        wsValue = wsValue.PadLeft(14, PadChar)
        sBuilder.Insert(77, wsValue)
        sBuilder.Remove(91, 14) '*** Taxable wages
        wsValue = xNode.SelectSingleNode("UITaxableWages").InnerText
        wsValue = wsValue.Replace(CStr(DecimalSeparator), "")
        wsValue = wsValue.PadLeft(14, PadChar)
        sBuilder.Insert(91, wsValue)
        ' Weeks is right-aligned in two positions. The account number at 146 and the unit at 161
        ' are written the same way as in the employer record.
        sBuilder.Remove(129, 2) '*** Weeks worked 
        wsValue = xNode.SelectSingleNode("Weeks").InnerText
        wsValue = wsValue.PadLeft(2, PadChar)
        sBuilder.Insert(129, wsValue)
        sBuilder.Remove(146, 15) '*** State's Emp Num 
        wsValue = xmlDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
        wsValue = wsValue.Replace("-", "")
        wsValue = wsValue.PadLeft(15, PadChar)
        sBuilder.Insert(146, wsValue)
        sBuilder.Remove(161, 15) '*** State's Position Num 
        wsValue = xmlDoc.SelectSingleNode("//Company/Unit").InnerText
        wsValue = wsValue.PadLeft(15, PadChar)
        sBuilder.Insert(161, wsValue)
        '--- Last Day of Months Worked 
        sBuilder.Remove(211, 1)
        ' Month1 to Month3 each fill one position, at 211, 212 and 213. A value longer than one
        ' character would shift every later position.
        wsValue = xNode.SelectSingleNode("Month1").InnerText
        sBuilder.Insert(211, wsValue)
        sBuilder.Remove(212, 1)
        wsValue = xNode.SelectSingleNode("Month2").InnerText
        sBuilder.Insert(212, wsValue)
        sBuilder.Remove(213, 1)
        wsValue = xNode.SelectSingleNode("Month3").InnerText
        sBuilder.Insert(213, wsValue)
        Return sBuilder
    End Function
    ''' <summary>
    ''' Writes the employee count, the company's wage totals, the rate and the amounts due at fixed
    ''' offsets. It adds the padded covered, excess and taxable wage fields into ReservedTotalA, B
    ''' and C, and the three monthly head counts into ReservedIndexA, B and C, for the file total
    ''' record.
    ''' </summary>
    Private Function BuildEmployerTotalRecord(ByVal xmlDoc As System.Xml.XmlDocument) As System.Text.StringBuilder
        Dim sBuilder As System.Text.StringBuilder = BuildTotalRecord(xmlDoc)
        sBuilder.Remove(1, 7)
        Dim wsValue As String = xmlDoc.SelectSingleNode("//WageList/Employees").InnerText
        wsValue = wsValue.PadLeft(7, PadChar)
        sBuilder.Insert(1, wsValue)
        sBuilder.Remove(12, 14)
        wsValue = xmlDoc.SelectSingleNode("//WageList/UIWages").InnerText
        wsValue = wsValue.Replace(CStr(DecimalSeparator), "")
        wsValue = wsValue.PadLeft(14, PadChar)
        sBuilder.Insert(12, wsValue)
        sBuilder.Remove(26, 14)
        wsValue = xmlDoc.SelectSingleNode("//WageList/UIWages").InnerText
        wsValue = wsValue.Replace(CStr(DecimalSeparator), "")
        wsValue = wsValue.PadLeft(14, PadChar)
        sBuilder.Insert(26, wsValue)
        ReservedTotalA += CLng(wsValue)
        sBuilder.Remove(40, 14)
        wsValue = xmlDoc.SelectSingleNode("//WageList/UIExcessWages").InnerText
        wsValue = wsValue.Replace(CStr(DecimalSeparator), "")
        wsValue = wsValue.PadLeft(14, PadChar)
        sBuilder.Insert(40, wsValue)
        ReservedTotalB += CLng(wsValue)
        sBuilder.Remove(54, 14)
        wsValue = xmlDoc.SelectSingleNode("//WageList/UITaxableWages").InnerText
        wsValue = wsValue.Replace(CStr(DecimalSeparator), "")
        wsValue = wsValue.PadLeft(14, PadChar)
        sBuilder.Insert(54, wsValue)
        ReservedTotalC += CLng(wsValue)
        sBuilder.Remove(81, 6)
        wsValue = xmlDoc.SelectSingleNode("//UIData/UI_Rate").InnerText
        ' UI_Rate is scaled by 0.01 and formatted with five decimals, so a rate of 2.7 becomes
        ' ".02700", which fills exactly the six positions removed at 81.
        wsValue = Format(CType(wsValue, Double) * 0.01, ".00000")
        sBuilder.Insert(81, wsValue)

        sBuilder.Remove(87, 13)
        wsValue = xmlDoc.SelectSingleNode("//UIData/UI_TaxDue").InnerText
        wsValue = wsValue.Replace(CStr(DecimalSeparator), "").PadLeft(13, PadChar)
        sBuilder.Insert(87, wsValue)
        ' The runs at 111, 122 and 133 are filled with PadChar rather than data.
        sBuilder.Remove(111, 11)
        sBuilder.Insert(111, New String(PadChar, 11))
        sBuilder.Remove(122, 11)
        sBuilder.Insert(122, New String(PadChar, 11))
        sBuilder.Remove(133, 41)
        sBuilder.Insert(133, New String(PadChar, 41))
        sBuilder.Remove(174, 11)
        wsValue = xmlDoc.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText
        wsValue = wsValue.Replace(CStr(DecimalSeparator), "")
        wsValue = wsValue.PadLeft(11, PadChar)
        sBuilder.Insert(174, wsValue)
        ' The 41 positions from 185 are also filled with PadChar.
        sBuilder.Remove(185, 41)
        sBuilder.Insert(185, New String(PadChar, 41))
        '--- Employees in pay period 
        sBuilder.Remove(226, 7)
        ' The monthly employee counts go into three 7-wide fields at 226, 233 and 240. CInt parses
        ' the padded text, so text that is not a number throws.
        wsValue = xmlDoc.SelectSingleNode("//EmployeeCount/Month1").InnerText
        wsValue = wsValue.PadLeft(7, PadChar)
        sBuilder.Insert(226, wsValue)
        ReservedIndexA += CInt(wsValue)
        sBuilder.Remove(233, 7)
        wsValue = xmlDoc.SelectSingleNode("//EmployeeCount/Month2").InnerText
        wsValue = wsValue.PadLeft(7, PadChar)
        sBuilder.Insert(233, wsValue)
        ReservedIndexB += CInt(wsValue)
        sBuilder.Remove(240, 7)
        wsValue = xmlDoc.SelectSingleNode("//EmployeeCount/Month3").InnerText
        wsValue = wsValue.PadLeft(7, PadChar)
        sBuilder.Insert(240, wsValue)
        ReservedIndexC += CInt(wsValue)

        Return sBuilder
    End Function
    ''' <summary>
    ''' Writes only the running totals: employee and company counts, wage sums and monthly head
    ''' counts, each right-aligned with PadChar. ReservedTotalA fills both 15-wide fields at 25 and
    ''' 40, followed by ReservedTotalB at 55 and ReservedTotalC at 70.
    ''' </summary>
    Private Function BuildFileTotalRecord(ByVal xmlDoc As System.Xml.XmlDocument) As System.Text.StringBuilder
        Dim sBuilder As System.Text.StringBuilder = BuildFinalRecord(xmlDoc)
        sBuilder.Remove(1, 10)
        ' With 40 employees over 3 companies, position 1 holds 40 and position 11 holds 3, each
        ' padded to ten characters.
        Dim wsValue As String = CStr(TotalEmployees).PadLeft(10, PadChar)
        sBuilder.Insert(1, wsValue)
        sBuilder.Remove(11, 10)
        wsValue = CStr(TotalCompanies).PadLeft(10, PadChar)
        sBuilder.Insert(11, wsValue)
        sBuilder.Remove(25, 15)
        wsValue = CStr(ReservedTotalA).PadLeft(15, PadChar)
        sBuilder.Insert(25, wsValue)
        sBuilder.Remove(40, 15)
        wsValue = CStr(ReservedTotalA).PadLeft(15, PadChar)
        sBuilder.Insert(40, wsValue)
        sBuilder.Remove(55, 15)
        wsValue = CStr(ReservedTotalB).PadLeft(15, PadChar)
        sBuilder.Insert(55, wsValue)
        sBuilder.Remove(70, 15)
        wsValue = CStr(ReservedTotalC).PadLeft(15, PadChar)
        sBuilder.Insert(70, wsValue)
        sBuilder.Remove(115, 8)
        wsValue = CStr(ReservedIndexA).PadLeft(8, PadChar)
        sBuilder.Insert(115, wsValue)
        sBuilder.Remove(123, 8)
        wsValue = CStr(ReservedIndexB).PadLeft(8, PadChar)
        sBuilder.Insert(123, wsValue)
        sBuilder.Remove(131, 8)
        wsValue = CStr(ReservedIndexC).PadLeft(8, PadChar)
        sBuilder.Insert(131, wsValue)
        Return sBuilder
    End Function
#End Region
End Class
End Namespace
