' Writes a Washington unemployment-insurance wage file of 275-character records by overwriting
' fields at fixed offsets in the base class's generic records. WriteReport sets the order. A file
' definition record and an employer record are written once. Then, for each company in CompanyIds
' that is the current one or opens successfully, it writes a start-employer record, one detail
' record per employee and an employer total. A file total comes last. Detail and employer-total
' builders add into inherited running totals, which the file total reads back, so it must be built
' after all companies.
Option Explicit On
Imports System.Xml
Imports System.Text
Imports System.IO

Namespace Reports
Friend Class WashingtonUiReport
    Inherits MagneticMediaReport

    ''' <summary>
    ''' Assigned to ReportCode in the constructor and returned by GetReportPrefix, so both always
    ''' agree.
    ''' </summary>
    Private Shared QxCoSuiCodeWA As String = "WA UI "

    ''' <summary>
    ''' Stores the report code and a record length of 275 in inherited members before any report is
    ''' written.
    ''' </summary>
    Friend Sub New()
        ReportCode = QxCoSuiCodeWA
        RecordLength = 275
    End Sub

    ''' <summary>
    ''' Builds the name from the date's quarter and year, adding one to the Quarter result. If
    ''' Quarter returns 2 for d, the name is "ICESAWA 3_" followed by the year and ".ica".
    ''' </summary>
    Friend Shared Function BuildFileName(ByVal d As Date) As String
        '    File Name Format: "ICESAWA " & Quarter & "_" & Year & ".ica"
        '           Quarter =  1,2,3,4    1 = January
        Dim strFN As String = "XXXXXXXX"
        strFN = "ICESAWA "
        strFN &= CStr(RenbeTix.Support.cGen.Quarter(d) + 1) & "_"
        strFN &= d.Year
        Return strFN & ".ica"
    End Function

    Friend Shared Function GetReportPrefix() As String
        GetReportPrefix = QxCoSuiCodeWA
    End Function

    ''' <summary>
    ''' The company matching CmId reuses the already built document d. Any other company is opened
    ''' and its wage data is rebuilt with WaWageDetailReport for the same PeriodStart and PeriodEnd.
    ''' A company whose open result is neither AlreadyOpen nor OpenedOK is skipped, so it adds
    ''' nothing to the company or employee counts.
    ''' </summary>
    Friend Overloads Sub WriteReport(ByVal CmId As Integer, ByVal d As XmlDocument)
        Dim nRs As XmlNode
        Dim r As XmlDocument = Nothing
        Dim i As Integer

        Dim ra As RenbeTix.Support.cEnum.OpenCoResults
        Dim uiRepXML As WaWageDetailReport

        InitializeReport(d)
        Try
            ' When the output file cannot be opened, no records are written, but the Finally block
            ' still calls CloseFile.
            If OpenOutputFile() Then
                WriteRecord(BuildFileDefRecord(d))
                WriteRecord(BuildEmployerRecord())

                For i = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(i) = CmId Then
                        r = d
                    Else
                        ra = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.isRepWriteXML, CompanyIds(i), "")
                        If ra = RenbeTix.Support.cEnum.OpenCoResults.AlreadyOpen Or ra = RenbeTix.Support.cEnum.OpenCoResults.OpenedOK Then
                            uiRepXML = New WaWageDetailReport
                            uiRepXML.SetDates(PeriodStart, PeriodEnd)
                            uiRepXML.BuildWaReport()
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
                    ' ReservedCounter counts detail records for this company only and is logged
                    ' after its total record, while TotalEmployees keeps counting across all
                    ' companies.
                    ReservedCounter = 0
                    ' Employees are read page by page from 1 to LastPage, selecting Employee nodes
                    ' by the page's Number attribute. A LastPage of 0 writes no detail records but
                    ' still writes the start and total records.
                    For p As Integer = 1 To CInt(r.SelectSingleNode("//WageList/LastPage").InnerText) '//LastPage
                        For Each nRs In r.SelectNodes("//Page[@Number=" & p & "]/Employee")
                            WriteRecord(UIPerEmployeeRecord(r, nRs))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next

                    '   Write Quarter Total Record
                    WriteRecord(BuildEndEmployerRecord(r))
                    ' After the loop, r still holds the last processed company's document, and
                    ' that is the document handed to the file total record.
                    ReportLogger.Write("Total S Records (Employees): " & ReservedCounter)
                Next
                '   MAKE the final Total record for UI
                WriteRecord(BuildFinalTotalEmployerRecord(r))
            End If
        Finally
            ' In Finally, so the file is closed even when a missing node throws while a record is
            ' being built.
            CloseFile(CmId, False)
        End Try
    End Sub

    Private Function BuildFileDefRecord(ByVal d As XmlDocument) As StringBuilder
        Dim tSb As StringBuilder
        tSb = BuildTransmitterRecord()
        ' Blanks the 35 characters of the base transmitter record that start at offset 207.
        tSb.Remove(207, 35)
        tSb.Insert(207, Space(35))

        Return tSb
    End Function

    ''' <summary>
    ''' Starts from the base file header record and writes "NL" at offsets 22–23. It then blanks the
    ''' 201 characters from offset 24 and places the transmitter e-mail address, padded with spaces,
    ''' at offset 225.
    ''' </summary>
    Private Function BuildEmployerRecord() As StringBuilder
        Dim tSb As StringBuilder

        'M1: == Employer Record - must be present once
        tSb = BuildFileHeaderRecordB()
        tSb.Remove(22, 2)
        tSb.Insert(22, "NL")
        tSb.Remove(24, 201)
        tSb.Insert(24, Space(201))

        tSb.Remove(225, 50)
        Dim tCoName As String
        tCoName = RenbeTix.cMM_XX_Transmitter.GetTransmitterEmail().PadRight(50, " "c)
        tSb.Insert(225, tCoName.Substring(0, 49))
        Return tSb
    End Function

    ''' <summary>
    ''' Blanks offsets 158–165 and 191–200 of the base company record. It places the UI account at
    ''' 172 and the withholding number at 257. Both have dashes, slashes and spaces removed and are
    ''' padded on the right, so "12-345/6 7" becomes "1234567" plus eight spaces in the 15-character
    ''' field.
    ''' </summary>
    Private Function BuildStartEmployerRecord(ByVal d As XmlDocument) As StringBuilder
        Dim tSb As StringBuilder

        '    D2:== Start Employer Record
        tSb = BuildCompanyRecord(d)
        tSb.Remove(158, 8)
        tSb.Insert(158, Space(8))

        tSb.Remove(172, 15)  '   State unemployment account number
        Dim tStateAcctUI As String

        tStateAcctUI = d.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "").Replace("/", "")
        tStateAcctUI = tStateAcctUI.Replace(" ", "").PadRight(15, " "c)
        tSb.Insert(172, tStateAcctUI)

        tSb.Remove(191, 10)
        tSb.Insert(191, Space(10))

        tSb.Remove(257, 12) '   State withholding tax number
        Dim tStateAcctWH As String

        tStateAcctWH = d.SelectSingleNode("//Company/StateAccountWH").InnerText.Replace("-", "").Replace("/", "")
        tStateAcctWH = tStateAcctWH.Replace(" ", "").PadRight(12, " "c)
        tSb.Insert(257, tStateAcctWH)

        Return tSb
    End Function

    ''' <summary>
    ''' Wages, excess wages and taxable wages are also added into ReservedTotalA, B and C. Each call
    ''' therefore changes the totals in the file total record. Exempt wages are written but not
    ''' summed.
    ''' </summary>
    Private Function UIPerEmployeeRecord(ByVal d As XmlDocument, ByVal nn As XmlNode) As StringBuilder
        Dim tSb As StringBuilder
        tSb = BuildEmployeeRecord(d, nn)
        '   SSN
        tSb.Remove(1, 9)
        Dim tSSAN As String
        tSSAN = nn.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim

        ' An empty SSN, or one that fails IsValidSsn, is written as "I" followed by eight spaces.
        If tSSAN = "" Or IsValidSsn(tSSAN) = False Then tSSAN = "I"
        tSb.Insert(1, tSSAN.PadRight(9, " "c))
        '   Exempt Wages
        tSb.Remove(49, 14)
        Dim tEC As String
        tEC = nn.SelectSingleNode("UIExemptWages").InnerText
        ' With "." as DecimalSeparator, "1234.56" becomes "123456" and is padded on the left with
        ' PadChar to 14 characters.
        tSb.Insert(49, tEC.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar))
        '   Wages
        tSb.Remove(63, 14)
        Dim tTW As String
        tTW = nn.SelectSingleNode("UIWages").InnerText
        tTW = tTW.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
        tSb.Insert(63, tTW)
        ' CLng converts the padded, separator-stripped text, so "1234.56" adds 123456 to the
        ' total.
        ReservedTotalA += CLng(tTW)
        '   Excess Wages
        tSb.Remove(77, 14)
        Dim tXW As String
        tXW = nn.SelectSingleNode("UIExcessWages").InnerText
        tXW = tXW.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
        tSb.Insert(77, tXW)
        ReservedTotalB += CLng(tXW)
        '   Taxable Wages
        tSb.Remove(91, 14)
        Dim tUIXW As String
        tUIXW = nn.SelectSingleNode("UITaxableWages").InnerText
        tUIXW = tUIXW.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
        tSb.Insert(91, tUIXW)
        ReservedTotalC += CLng(tUIXW)
        '   Blank
        tSb.Remove(105, 26)
        tSb.Insert(105, Space(26))
        '   Hours
        tSb.Remove(131, 4)
        Dim tHrs As String
        tHrs = nn.SelectSingleNode("Hours").InnerText
        ' Only the exact text "0" is written as four spaces; any other value is left-padded to
        ' four characters.
        If tHrs = "0" Then
            tHrs = Space(4)
        Else
            tHrs = tHrs.PadLeft(4, PadChar)
        End If
        tSb.Insert(131, tHrs)

        '   UI AcctNo
        tSb.Remove(146, 15)
        Dim tStateAcctUI As String
        ' The UI account is cleaned as in BuildStartEmployerRecord and repeated on every detail
        ' record at offset 146.
        tStateAcctUI = d.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "").Replace("/", "")
        tStateAcctUI = tStateAcctUI.Replace(" ", "").PadRight(15, " "c)
        tSb.Insert(146, tStateAcctUI)

        '   Officer indicator
        tSb.Remove(209, 1)
        Dim tOfficer As String
        ' CBool accepts "True", "False" or numeric text, giving "1" or "0"; other text throws.
        If CBool(nn.SelectSingleNode("Officer").InnerText) Then
            tOfficer = "1"
        Else
            tOfficer = "0"
        End If
        tSb.Insert(209, tOfficer)
        '   Months employed
        tSb.Remove(211, 1)
        ' Month1, Month2 and Month3 go into positions 211, 212 and 213 in that order.
        tSb.Insert(211, nn.SelectSingleNode("Month1").InnerText)
        tSb.Remove(212, 1)
        tSb.Insert(212, nn.SelectSingleNode("Month2").InnerText)
        tSb.Remove(213, 1)
        tSb.Insert(213, nn.SelectSingleNode("Month3").InnerText)

        Return tSb
    End Function

    ''' <summary>
    ''' Fills the employer total from this company's document: employee count, UIData amounts,
    ''' rates, balances and penalties. Only UI_Remitted feeds a running total, ControlTotal, which
    ''' the file total record writes.
    ''' </summary>
    Private Function BuildEndEmployerRecord(ByVal d As XmlDocument) As StringBuilder
        Dim tSb As StringBuilder
        Dim tNum As Decimal
        Dim tNum2 As Decimal
        tSb = BuildTotalRecord(d)
        tSb.Remove(1, 7)
        Dim s As String
        s = d.SelectSingleNode("//WageList/Employees").InnerText
        tSb.Insert(1, s.PadLeft(7, PadChar))
        tSb.Remove(12, 14)
        s = d.SelectSingleNode("//UIData/OfficerExemptAmount").InnerText.Replace(CStr(DecimalSeparator), "")
        tSb.Insert(12, s.PadLeft(14, PadChar))

        tSb.Remove(26, 14)
        s = d.SelectSingleNode("//UIData/UI_SubjectWages").InnerText.Replace(CStr(DecimalSeparator), "")
        tSb.Insert(26, s.PadLeft(14, PadChar))
        tSb.Remove(40, 14)
        s = d.SelectSingleNode("//UIData/UI_ExcessWages").InnerText.Replace(CStr(DecimalSeparator), "")
        tSb.Insert(40, s.PadLeft(14, PadChar))
        tSb.Remove(54, 14)
        s = d.SelectSingleNode("//UIData/UI_TaxableWages").InnerText.Replace(CStr(DecimalSeparator), "")
        tSb.Insert(54, s.PadLeft(14, PadChar))

        tSb.Remove(81, 6)
        s = d.SelectSingleNode("//UIData/UI_Rate").InnerText
        ' The rate is divided by 100 and formatted to six decimals before the point is dropped, so
        ' a UI_Rate of 2.5 gives ".025000" and then "025000".
        s = Format(CDbl(s) / 100, ".000000")
        s = s.Replace(".", "")
        tSb.Insert(81, s.PadRight(6, PadChar))
        tSb.Remove(87, 13)
        s = d.SelectSingleNode("//UIData/UI_TaxDue").InnerText.Replace(CStr(DecimalSeparator), "")
        tSb.Insert(87, s.PadLeft(13, PadChar))

        tSb.Remove(100, 11)
        tNum = CDec(d.SelectSingleNode("//UIData/UI_PriorBalance").InnerText)
        ' A positive prior balance goes in this field, and zero or negative writes "0". A balance
        ' of 40 becomes "40.00" and then "4000".
        If tNum > 0 Then
            s = Format(tNum, "0.00")
        Else
            s = "0"
        End If
        s = s.Replace(CStr(DecimalSeparator), "")
        tSb.Insert(100, s.PadLeft(11, PadChar))
        tSb.Remove(111, 11)
        s = d.SelectSingleNode("//UIData/UI_Interest").InnerText.Replace(CStr(DecimalSeparator), "")
        tSb.Insert(111, s.PadLeft(11, PadChar))

        ' Both late penalties share one field, so "10.00" plus "5.50" gives 15.50, written as
        ' "1550".
        tNum2 = CDec(d.SelectSingleNode("//UIData/UI_LateReportPenalty").InnerText)
        tNum2 += CDec(d.SelectSingleNode("//UIData/UI_LatePaymentPenalty").InnerText)
        s = tNum2.ToString.Replace(CStr(DecimalSeparator), "")
        tSb.Remove(122, 11)
        tSb.Insert(122, s.PadLeft(11, PadChar))

        tSb.Remove(133, 11)
        tNum = CDec(d.SelectSingleNode("//UIData/UI_PriorBalance").InnerText)
        ' A negative prior balance goes here as its absolute value: -12.5 becomes "12.50" and then
        ' "1250", while the field at offset 100 holds "0".
        If tNum < 0 Then
            tNum = -tNum
            s = Format(tNum, "0.00")
        Else
            s = "0"
        End If
        s = s.Replace(CStr(DecimalSeparator), "")
        tSb.Insert(133, s.PadLeft(11, PadChar))

        tSb.Remove(144, 4)
        s = d.SelectSingleNode("//UIData/UI_EAFRate").InnerText
        ' The EAF rate is scaled the same way to four decimals, so 0.03 gives ".0003" and then
        ' "0003".
        s = Format(CDbl(s) / 100, ".0000")
        s = s.Replace(".", "")
        tSb.Insert(144, s.PadLeft(4, PadChar))

        tSb.Remove(148, 11)
        s = d.SelectSingleNode("//UIData/UI_EAFTaxDue").InnerText.Replace(CStr(DecimalSeparator), "")
        tSb.Insert(148, s.PadLeft(11, PadChar))
        tSb.Remove(159, 4)
        s = d.SelectSingleNode("//UIData/OfficerExemptCount").InnerText.Replace(CStr(DecimalSeparator), "")
        tSb.Insert(159, s.PadLeft(4, PadChar))

        tSb.Remove(163, 11)
        tSb.Insert(163, Space(11))

        tSb.Remove(174, 11)
        s = d.SelectSingleNode("//UIData/UI_TotalDue").InnerText.Replace(CStr(DecimalSeparator), "")
        tSb.Insert(174, s.PadLeft(11, PadChar))

        tSb.Remove(185, 11)
        s = d.SelectSingleNode("//UIData/UI_Remitted").InnerText
        s = s.Replace(CStr(DecimalSeparator), "").PadLeft(11, PadChar)
        tSb.Insert(185, s)
        ' The padded remitted figure is converted with CLng and summed across companies for the
        ' file total.
        ControlTotal += CLng(s)
        tSb.Remove(196, 30)
        tSb.Insert(196, Space(30))

        tSb.Remove(247, 20)
        tSb.Insert(247, Space(20))  ' Blank
        tSb.Remove(267, 1)
        tSb.Insert(267, "0")
        tSb.Remove(275, 7)
        tSb.Insert(275, Space(7))  ' Blank
        Return tSb
    End Function

    ''' <summary>
    ''' Writes TotalEmployees, TotalCompanies, ReservedTotalA to C and ControlTotal, each
    ''' left-padded, so it must follow every company's records.
    ''' </summary>
    Private Function BuildFinalTotalEmployerRecord(ByVal d As XmlDocument) As StringBuilder
        Dim tSb As StringBuilder
        tSb = BuildFinalRecord(d)
        tSb.Remove(1, 10)
        Dim tRc As String
        tRc = CStr(TotalEmployees).PadLeft(10, PadChar)
        tSb.Insert(1, tRc)
        tSb.Remove(11, 10)
        tRc = CStr(TotalCompanies).PadLeft(10, PadChar)
        tSb.Insert(11, tRc)
        tSb.Remove(25, 15)
        tSb.Insert(25, Space(15))  ' Blank
        tSb.Remove(40, 15)
        tRc = CStr(ReservedTotalA).PadLeft(15, PadChar)
        tSb.Insert(40, tRc)
        tSb.Remove(55, 15)
        tRc = CStr(ReservedTotalB).PadLeft(15, PadChar)
        tSb.Insert(55, tRc)
        tSb.Remove(70, 15)
        tRc = CStr(ReservedTotalC).PadLeft(15, PadChar)
        tSb.Insert(70, tRc)
        tSb.Remove(85, 13)
        tRc = CStr(ControlTotal).PadLeft(13, PadChar)
        tSb.Insert(85, tRc)
        tSb.Remove(98, 45)
        tSb.Insert(98, Space(45))  '  Blank
        tSb.Remove(143, 8)
        ' A fixed eight-character value is placed at offset 143, whatever the report period.
        tSb.Insert(143, "11152005")
        tSb.Remove(151, 124)
        tSb.Insert(151, Space(124))  '  Blank
        Return tSb
    End Function

End Class
End Namespace
