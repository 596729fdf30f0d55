Option Explicit On
Option Strict Off

Imports RenbeTix.clsCMain
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen

Namespace Reports
Friend Class VermontWageFile
    Inherits MagneticMediaReport

    Private Shared uiPrefix As String = "VT UI "

    Friend Sub New()
        MyBase.New()
        ReportCode = uiPrefix
        RecordLength = 80
    End Sub

    Friend Shared Function GetFileName() As String
        GetFileName = "VDOL.WGS"
    End Function

    Friend Shared Function GetUiPrefix() As String
        GetUiPrefix = uiPrefix
    End Function

    Friend Sub WriteReport(ByVal companyId As Integer, ByVal reportXml As System.Xml.XmlDocument)
        Dim companyXml As System.Xml.XmlDocument = Nothing
        Me.InitializeReport(reportXml)
        Try
            If Me.OpenOutputFile() Then
                For i = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(i) = companyId Then
                        companyXml = reportXml
                    Else
                        Dim result As OpenCoResults = RenbeTix.clsCMain.OpenCompany(OpenCoCaller.Compliance_UI, CompanyIds(i), "")
                        If (result = OpenCoResults.Opened_NoExisting Or result = OpenCoResults.Opened_OpenExisting) Then
                            Dim cRw As New VtQuarterlyWageReport
                            cRw.SetDates(PeriodStart, PeriodEnd)
                            cRw.BuildVtReport()
                            companyXml = cRw.RpXML
                        Else
                            Continue For
                        End If
                    End If
                    ReportLogger.WriteLine("")
                    ReportLogger.WriteLine(companyXml.SelectSingleNode("//Company/Name").InnerText)
                    TotalCompanies += 1
                    ReservedCounter = 0
                    Dim eltEmp As System.Xml.XmlNode
                    For intPage = 1 To CInt(companyXml.SelectSingleNode("//WageList/LastPage").InnerText)
                        For Each eltEmp In companyXml.SelectNodes("//Page[@Number=" & intPage & "]/Employee")
                            Me.WriteRecord(Me.GetEmployeeRecord(companyXml, eltEmp))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next

                    Next

                    ReportLogger.WriteLine("Total S Records (Employees): " & ReservedCounter)
                Next
            End If
        Finally
            Me.CloseFile(companyId, False)
        End Try
    End Sub


    Private Function GetEmployeeRecord(ByVal reportXml As System.Xml.XmlDocument, ByVal employee As System.Xml.XmlNode) As System.Text.StringBuilder
        Dim strTemp As String = employee.SelectSingleNode("LastName").InnerText.Trim
        Dim u As String = employee.SelectSingleNode("FirstName").InnerText.Trim
        If u.Length > 0 Then strTemp &= ", " & u
        u = employee.SelectSingleNode("MiddleName").InnerText.Trim
        If u.Length > 0 Then strTemp &= " " & u.Substring(0, 1)

        GetEmployeeRecord = New System.Text.StringBuilder((New String(" "c, RecordLength)))

        u = employee.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
        If u = "" Or Not IsValidSsn(u) Then
            ReportLogger.WriteLine("  Error: " & strTemp & " SSAN is missing or invalid.")
            u = "000000000"
        End If
        GetEmployeeRecord.Insert(0, u)

        ' Name (Last name, first name, middle)
        u = strTemp

        If u.Length > 25 Then
            u = strTemp.Substring(0, 25)
        End If

        GetEmployeeRecord.Insert(9, u.PadRight(25, " "c))

        ' Quarter Period & Year
        u = reportXml.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        GetEmployeeRecord.Insert(34, u)
        GetEmployeeRecord.Insert(35, "09")

        ' UI Wages
        u = employee.SelectSingleNode("UIWages").InnerText
        u = u.PadLeft(10, ZeroChar)
        GetEmployeeRecord.Insert(37, u)

        ' Reserved
        GetEmployeeRecord.Insert(47, " ")

        ' Account number (dashes, slashes and spaces removed)
        u = reportXml.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "").Replace("/", "")
        u = u.Replace(" ", "").PadRight(9, " "c)
        If u.Length > 9 Then
            u = u.Substring(0, 9)
        End If
        GetEmployeeRecord.Insert(48, u)

        ' Income Calculation
        u = employee.SelectSingleNode("IncomeCalculation").InnerText
        GetEmployeeRecord.Insert(55, u)

        ' Gender
        u = employee.SelectSingleNode("Sex").InnerText
        GetEmployeeRecord.Insert(56, u)

        ' Hours - zero filled
        u = employee.SelectSingleNode("Hours").InnerText
        GetEmployeeRecord.Insert(57, u.PadLeft(4, ZeroChar))

        ' Income rate, padded with leading zeros
        u = employee.SelectSingleNode("IncomeRate").InnerText
        If u.Trim = "" Then u = "0.00"

        GetEmployeeRecord.Insert(61, u.PadLeft(7, ZeroChar))

        ' Reserved
        GetEmployeeRecord.Insert(68, New String(" "c, 12))

    End Function


End Class
End Namespace
