Option Explicit On
Option Strict Off

Imports RenbeTix.clsCMain
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen

Namespace Reports
Friend Class TexasWageFile
    Inherits MagneticMediaReport

    Private Shared uiPrefix As String = "TX UI "

    Friend Sub New()
        MyBase.New()
        ReportCode = uiPrefix
        RecordLength = 275
    End Sub

    Friend Shared Function GetFileName() As String
        GetFileName = "TWCWAGES.ICE"
    End Function

    Friend Shared Function GetUiPrefix() As String
        GetUiPrefix = uiPrefix
    End Function

    Friend Sub WriteReport(ByVal companyId As Integer, ByVal reportXml As System.Xml.XmlDocument)
        Dim companyXml As System.Xml.XmlDocument = Nothing
        Me.InitializeReport(reportXml)
        Try
            If Me.OpenOutputFile() Then
                Me.WriteRecord(Me.GetTransmitterRecord())
                Me.WriteRecord(BuildFileHeaderRecordB())
                For i = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(i) = companyId Then
                        companyXml = reportXml
                    Else
                        Dim result As OpenCoResults = RenbeTix.clsCMain.OpenCompany(OpenCoCaller.Compliance_UI, CompanyIds(i), "")
                        If (result = OpenCoResults.Opened_NoExisting Or result = OpenCoResults.Opened_OpenExisting) Then
                            Dim cRw As New TxC3Report
                            cRw.SetDates(PeriodStart, PeriodEnd)
                            cRw.BuildXmlOutput()
                            companyXml = cRw.RpXML
                        Else
                            Continue For
                        End If
                    End If
                    ReportLogger.WriteLine("")
                    ReportLogger.WriteLine(companyXml.SelectSingleNode("//Company/Name").InnerText)
                    Me.WriteRecord(Me.GetEmployerRecord(companyXml))

                    Dim eltEmp As System.Xml.XmlNode
                    TotalCompanies += 1
                    ReservedCounter = 0
                    For intPage = 1 To CInt(companyXml.SelectSingleNode("//WageList/LastPage").InnerText)
                        For Each eltEmp In companyXml.SelectNodes("//Page[@Number=" & intPage & "]/Employee")
                            Me.WriteRecord(Me.GetEmployeeRecord(companyXml, eltEmp))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next

                    Next

                    Me.WriteRecord(Me.GetEmployerTotalRecord(companyXml))

                    ReportLogger.WriteLine("Total S Records (Employees): " & ReservedCounter)
                Next
                Me.WriteRecord(Me.GetFinalRecord(companyXml))
            End If
        Finally
            Me.CloseFile(companyId, False)
        End Try
    End Sub

    Private Function GetTransmitterRecord() As System.Text.StringBuilder
        GetTransmitterRecord = Me.BuildTransmitterRecord()
        GetTransmitterRecord.Remove(213, 1)
        GetTransmitterRecord.Insert(213, "Y")
    End Function

    Private Function GetEmployerRecord(ByVal reportXml As System.Xml.XmlDocument) As System.Text.StringBuilder
        GetEmployerRecord = Me.BuildCompanyRecord(reportXml)
        GetEmployerRecord.Remove(159, 1)
        GetEmployerRecord.Insert(159, " ")

        GetEmployerRecord.Remove(172, 15)

        ' State Account No.
        Dim s As String = reportXml.SelectSingleNode("//Company/StateAccountUI").InnerText
        s = s.Replace(" ", "")
        s = s.Replace("-", "")
        If s.Trim.Length > 9 Then
            s = s.Substring(0, 9)
        End If
        s = s.PadRight(9, " "c)

        ' NAICS Code
        Dim strNAICS As String = reportXml.SelectSingleNode("//AdditionalData/NAICSCode").InnerText
        If strNAICS.Length <> 6 Then
            If strNAICS.Length > 6 Then strNAICS = strNAICS.Substring(0, 6)
            strNAICS = strNAICS.PadRight(6, " "c)
            ReportLogger.WriteLine("  Error: Company's 6-digit NAICS Code is missing or invalid.")
        End If
        s &= strNAICS

        GetEmployerRecord.Insert(172, s)

        GetEmployerRecord.Remove(255, 1)
        GetEmployerRecord.Insert(255, " ")

    End Function

    Private Function GetEmployeeRecord(ByVal reportXml As System.Xml.XmlDocument, ByVal employee As System.Xml.XmlNode) As System.Text.StringBuilder
        GetEmployeeRecord = Me.BuildEmployeeRecord(reportXml, employee)

        ' Employee SSN
        GetEmployeeRecord.Remove(1, 9)
        Dim str As String = employee.SelectSingleNode("SSAN").InnerText
        str = str.Replace("-", "").Trim
        If str = "" Or Not IsValidSsn(str) Then
            str = "I        "
        End If
        GetEmployeeRecord.Insert(1, str)

        GetEmployeeRecord.Remove(63, 14)
        str = employee.SelectSingleNode("UIWages").InnerText
        str = str.Replace(CStr(DecimalSeparator), "").PadLeft(14, ZeroChar)
        GetEmployeeRecord.Insert(63, str)

        GetEmployeeRecord.Remove(91, 14)
        str = employee.SelectSingleNode("UITaxableWages").InnerText
        str = str.Replace(CStr(DecimalSeparator), "").PadLeft(14, ZeroChar)
        GetEmployeeRecord.Insert(91, str)

        GetEmployeeRecord.Remove(105, 37)
        GetEmployeeRecord.Insert(105, New String(" "c, 37))

        ' State Account No.
        GetEmployeeRecord.Remove(146, 15)
        Dim s As String = reportXml.SelectSingleNode("//Company/StateAccountUI").InnerText
        s = s.Replace(" ", "")
        s = s.Replace("-", "")
        If s.Length > 9 Then
            s = s.Substring(0, 9)
        End If
        s = s.PadRight(15, " "c)
        GetEmployeeRecord.Insert(146, s)

        ' Employment flags by month
        GetEmployeeRecord.Remove(211, 1)
        str = employee.SelectSingleNode("Month1").InnerText
        GetEmployeeRecord.Insert(211, str)
        GetEmployeeRecord.Remove(212, 1)
        str = employee.SelectSingleNode("Month2").InnerText
        GetEmployeeRecord.Insert(212, str)
        GetEmployeeRecord.Remove(213, 1)
        str = employee.SelectSingleNode("Month3").InnerText
        GetEmployeeRecord.Insert(213, str)

    End Function

    Private Function GetEmployerTotalRecord(ByVal reportXml As System.Xml.XmlDocument) As System.Text.StringBuilder
        GetEmployerTotalRecord = Me.BuildTotalRecord(reportXml)
        ' Number of employees
        GetEmployerTotalRecord.Remove(1, 7)
        Dim strEmp As String = reportXml.SelectSingleNode("//WageList/Employees").InnerText
        strEmp = strEmp.PadLeft(7, ZeroChar)
        GetEmployerTotalRecord.Insert(1, strEmp)

        GetEmployerTotalRecord.Remove(12, 14)
        GetEmployerTotalRecord.Insert(12, New String(" "c, 14))

        ' Total Wages For Payroll Quarter (UI Purposes)
        GetEmployerTotalRecord.Remove(26, 14)
        Dim strTemp As String = reportXml.SelectSingleNode("//WageList/UIWages").InnerText
        strTemp = strTemp.Replace(".", "").PadLeft(14, ZeroChar)
        GetEmployerTotalRecord.Insert(26, strTemp)
        ReservedTotalA += CLng(strTemp)

        GetEmployerTotalRecord.Remove(40, 14)
        GetEmployerTotalRecord.Insert(40, New String(" "c, 14))

        ' Taxable Wages For Payroll Quarter (UI Purposes)
        GetEmployerTotalRecord.Remove(54, 14)
        strTemp = reportXml.SelectSingleNode("//WageList/UITaxableWages").InnerText
        strTemp = strTemp.Replace(".", "").PadLeft(14, ZeroChar)
        GetEmployerTotalRecord.Insert(54, strTemp)
        ReservedTotalC += CLng(strTemp)

        ' Employer's Rate
        GetEmployerTotalRecord.Remove(81, 6)
        strTemp = Format(CDec(reportXml.SelectSingleNode("//UIData/UI_TotalRate").InnerText) / 100, ".00000")
        GetEmployerTotalRecord.Insert(81, strTemp)

        ' Total Contributions Due
        GetEmployerTotalRecord.Remove(87, 13)
        strTemp = reportXml.SelectSingleNode("//UIData/UI_TaxDue").InnerText
        strTemp = strTemp.Replace(".", "").PadLeft(13, ZeroChar)
        GetEmployerTotalRecord.Insert(87, strTemp)

        GetEmployerTotalRecord.Remove(100, 126)
        GetEmployerTotalRecord.Insert(100, New String(" "c, 126))

        ' Number of employees, month 1
        GetEmployerTotalRecord.Remove(226, 7)
        strEmp = reportXml.SelectSingleNode("//EmployeeCount/Month1").InnerText
        strEmp = strEmp.PadLeft(7, ZeroChar)
        GetEmployerTotalRecord.Insert(226, strEmp)
        ReservedIndexA += CInt(strEmp)

        ' Number of employees, month 2
        GetEmployerTotalRecord.Remove(233, 7)
        strEmp = reportXml.SelectSingleNode("//EmployeeCount/Month2").InnerText
        strEmp = strEmp.PadLeft(7, ZeroChar)
        GetEmployerTotalRecord.Insert(233, strEmp)
        ReservedIndexB += CInt(strEmp)

        ' Number of employees, month 3
        GetEmployerTotalRecord.Remove(240, 7)
        strEmp = reportXml.SelectSingleNode("//EmployeeCount/Month3").InnerText
        strEmp = strEmp.PadLeft(7, ZeroChar)
        GetEmployerTotalRecord.Insert(240, strEmp)
        ReservedIndexC += CInt(strEmp)

        ' County Where Most of the Employees Work
        GetEmployerTotalRecord.Remove(247, 3)
        strEmp = reportXml.SelectSingleNode("//AdditionalData/MostEmployees").InnerText
        If strEmp.Length <> 3 Then
            ReportLogger.WriteLine("  Error: Company's 3-digit County Code (county with most employees) is missing or invalid.")
        End If
        strEmp = strEmp.PadRight(3, " "c)
        GetEmployerTotalRecord.Insert(247, strEmp)

        ' Number of Employees Working Outside of County
        GetEmployerTotalRecord.Remove(250, 7)
        strEmp = reportXml.SelectSingleNode("//AdditionalData/OutsideCounty").InnerText
        strEmp = strEmp.PadLeft(7, ZeroChar)
        GetEmployerTotalRecord.Insert(250, strEmp)

    End Function

    Private Function GetFinalRecord(ByVal reportXml As System.Xml.XmlDocument) As System.Text.StringBuilder
        GetFinalRecord = Me.BuildFinalRecord(reportXml)

        GetFinalRecord.Remove(1, 10)
        Dim value As String = CStr(TotalEmployees).PadLeft(10, ZeroChar)
        GetFinalRecord.Insert(1, value)

        GetFinalRecord.Remove(11, 10)
        value = CStr(TotalCompanies).PadLeft(10, ZeroChar)
        GetFinalRecord.Insert(11, value)

        GetFinalRecord.Remove(25, 15)
        GetFinalRecord.Insert(25, New String(" "c, 15))

        GetFinalRecord.Remove(40, 15)
        value = CStr(ReservedTotalA).PadLeft(15, ZeroChar)
        GetFinalRecord.Insert(40, value)

        GetFinalRecord.Remove(55, 15)
        GetFinalRecord.Insert(55, New String(" "c, 15))

        GetFinalRecord.Remove(70, 15)
        value = CStr(ReservedTotalC).PadLeft(15, ZeroChar)
        GetFinalRecord.Insert(70, value)

        GetFinalRecord.Remove(85, 190)

        GetFinalRecord.Insert(85, New String(" "c, 190))
    End Function


End Class
End Namespace
