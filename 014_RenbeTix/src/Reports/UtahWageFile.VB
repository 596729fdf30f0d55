Option Explicit On
Option Strict Off

Imports RenbeTix.clsCMain
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen

Namespace Reports
Friend Class UtahWageFile
    Inherits MagneticMediaReport

    Private Shared uiPrefix As String = "UT UI "

    Friend Sub New()
        MyBase.New()
        ReportCode = uiPrefix
        RecordLength = 275
    End Sub

    Friend Shared Function BuildFileName(ByVal dtePayEnd As Date) As String
        Dim s As String = "XXXXXXXX"
        s &= RenbeTix.clsCoState.GetAccountUI("UT").Replace("-", "")
        s = "D" & s.Substring(s.Length - 7) & "."
        s &= CStr(cGen.Quarter(dtePayEnd) + 1)
        s &= CStr(dtePayEnd.Year).Substring(2)
        BuildFileName = s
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
                            Dim cRw As New UtUi3Report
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
                    TotalCompanies += 1
                    ReservedCounter = 0

                    Dim eltEmp As System.Xml.XmlNode
                    For intPage = 2 To CInt(companyXml.SelectSingleNode("//WageList/LastPage").InnerText)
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

    Private Function GetEmployerRecord(ByVal reportXml As System.Xml.XmlDocument) As System.Text.StringBuilder
        GetEmployerRecord = Me.BuildCompanyRecord(reportXml)
        GetEmployerRecord.Remove(138, 10)
        Dim s As String = reportXml.SelectSingleNode("//Company/State").InnerText
        If reportXml.SelectSingleNode("//Company/IsForeign").InnerText = "True" Then
            s = reportXml.SelectSingleNode("//Company/Country").InnerText
        End If
        s = s.ToUpper.PadRight(10, " "c)
        GetEmployerRecord.Insert(138, s)
        GetEmployerRecord.Remove(148, 5)
        GetEmployerRecord.Insert(148, New String(" "c, 5))
        GetEmployerRecord.Remove(158, 1)
        GetEmployerRecord.Insert(158, "S")
        GetEmployerRecord.Remove(160, 2)
        GetEmployerRecord.Insert(160, "25")
        GetEmployerRecord.Remove(162, 5)
        GetEmployerRecord.Insert(162, New String(" "c, 5))
        GetEmployerRecord.Remove(167, 1)
        GetEmployerRecord.Insert(167, "B")
        GetEmployerRecord.Remove(168, 2)
        GetEmployerRecord.Insert(168, "49")
        GetEmployerRecord.Remove(170, 5)
        GetEmployerRecord.Insert(170, New String(" "c, 5))
        GetEmployerRecord.Remove(175, 8)
        s = reportXml.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "")
        s = s.PadRight(8, " "c)
        GetEmployerRecord.Insert(175, s)
        GetEmployerRecord.Remove(183, 3)
        GetEmployerRecord.Insert(183, "000")
        GetEmployerRecord.Remove(186, 1)
        GetEmployerRecord.Insert(186, New String(" "c, 1))
        GetEmployerRecord.Remove(187, 87)
        GetEmployerRecord.Insert(187, New String(" "c, 87))
    End Function

    Private Function GetEmployeeRecord(ByVal reportXml As System.Xml.XmlDocument, ByVal employee As System.Xml.XmlNode) As System.Text.StringBuilder
        GetEmployeeRecord = Me.BuildEmployeeRecord(reportXml, employee)

        Dim s As String = employee.SelectSingleNode("LastName").InnerText.Trim
        Dim u As String = employee.SelectSingleNode("FirstName").InnerText.Trim
        If u.Length > 0 Then s &= ", " & u
        u = employee.SelectSingleNode("MiddleName").InnerText.Trim
        If u.Length > 0 Then s &= " " & u.Substring(0, 1) & "."

        GetEmployeeRecord.Remove(1, 9)
        u = employee.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
        If u = "" Or Not IsValidSsn(u) Then
            u = "I" & New String(" "c, 8)
        End If
        GetEmployeeRecord.Insert(1, u)

        GetEmployeeRecord.Remove(10, 27)
        s = s.PadRight(27, " "c)
        GetEmployeeRecord.Insert(10, s.ToUpper)

        GetEmployeeRecord.Remove(37, 86)
        GetEmployeeRecord.Insert(37, New String(" "c, 86))

        GetEmployeeRecord.Remove(123, 2)
        GetEmployeeRecord.Insert(123, "49")

        GetEmployeeRecord.Remove(125, 2)
        GetEmployeeRecord.Insert(125, New String(" "c, 2))

        GetEmployeeRecord.Remove(127, 4)
        u = CDate(reportXml.SelectSingleNode("//ReportPeriod/DateEnd").InnerText).Month.ToString.PadLeft(2, ZeroChar)
        GetEmployeeRecord.Insert(127, u & "09")

        GetEmployeeRecord.Remove(131, 9)
        u = employee.SelectSingleNode("UIWages").InnerText
        u = u.Replace(CStr(DecimalSeparator), "").PadLeft(9, "0"c)
        GetEmployeeRecord.Insert(131, u)

        GetEmployeeRecord.Remove(140, 9)
        u = employee.SelectSingleNode("UIWages").InnerText
        u = u.Replace(CStr(DecimalSeparator), "").PadLeft(9, "0"c)
        GetEmployeeRecord.Insert(140, u)

        GetEmployeeRecord.Remove(149, 53)
        GetEmployeeRecord.Insert(149, New String(" "c, 53))

        ' Hire/rehire date
        GetEmployeeRecord.Remove(202, 6)
        Dim dateHired As Date = CDate(employee.SelectSingleNode("DateHired").InnerText)
        If dateHired.Year.ToString = "1753" Then
            u = New String(" "c, 6)
            ReportLogger.WriteLine("  Error: " & s & " hire/rehire date is missing.")
        Else
            u = Format(dateHired, "MMddyy")
        End If
        GetEmployeeRecord.Insert(202, u)

        GetEmployeeRecord.Remove(208, 67)
        GetEmployeeRecord.Insert(208, New String(" "c, 67))

    End Function

    Private Function GetEmployerTotalRecord(ByVal reportXml As System.Xml.XmlDocument) As System.Text.StringBuilder
        GetEmployerTotalRecord = Me.BuildTotalRecord(reportXml)
        ' Number of employees
        GetEmployerTotalRecord.Remove(1, 7)
        Dim strEmp As String = reportXml.SelectSingleNode("//WageList/Employees").InnerText
        strEmp = strEmp.PadLeft(7, ZeroChar)
        GetEmployerTotalRecord.Insert(1, strEmp)

        GetEmployerTotalRecord.Remove(8, 26)
        GetEmployerTotalRecord.Insert(8, New String(" "c, 26))

        ' Total Wages For Payroll Quarter (UI Purposes)
        GetEmployerTotalRecord.Remove(34, 13)
        Dim strTemp As String = reportXml.SelectSingleNode("//WageList/UIWages").InnerText
        strTemp = strTemp.Replace(CStr(DecimalSeparator), "").PadLeft(13, ZeroChar)
        GetEmployerTotalRecord.Insert(34, strTemp)
        ReservedTotalA += CLng(strTemp)

        GetEmployerTotalRecord.Remove(47, 228)
        GetEmployerTotalRecord.Insert(47, New String(" "c, 228))

    End Function

    Private Function GetFinalRecord(ByVal reportXml As System.Xml.XmlDocument) As System.Text.StringBuilder
        GetFinalRecord = Me.BuildFinalRecord(reportXml)

        GetFinalRecord.Remove(1, 7)
        Dim value As String = CStr(TotalEmployees).PadLeft(7, ZeroChar)
        GetFinalRecord.Insert(1, value)

        GetFinalRecord.Remove(8, 267)

        GetFinalRecord.Insert(8, New String(" "c, 267))
    End Function
End Class
End Namespace
