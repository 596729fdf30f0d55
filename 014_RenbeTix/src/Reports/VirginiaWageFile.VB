Option Explicit On
Option Strict Off

Imports RenbeTix.clsCMain
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen

Namespace Reports
Friend Class VirginiaWageFile
    Inherits MagneticMediaReport

    Private Shared uiPrefix As String = "VA UI "

    Friend Sub New()
        MyBase.New()
        ReportCode = uiPrefix
        RecordLength = 512
    End Sub

    Friend Shared Function GetFileName() As String
        GetFileName = "W2REPORT"
    End Function

    Friend Shared Function GetUiPrefix() As String
        GetUiPrefix = uiPrefix
    End Function

    Friend Sub WriteReport(ByVal companyId As Integer, ByVal reportXml As System.Xml.XmlDocument)
        Dim companyXml As System.Xml.XmlDocument = Nothing
        Me.InitializeReport(reportXml)
        Try
            If Me.OpenOutputFile() Then
                Me.WriteRecord(Me.GetSubmitterRecord())
                For i = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(i) = companyId Then
                        companyXml = reportXml
                    Else
                        Dim result As OpenCoResults = RenbeTix.clsCMain.OpenCompany(OpenCoCaller.Compliance_UI, CompanyIds(i), "")
                        If (result = OpenCoResults.Opened_NoExisting Or result = OpenCoResults.Opened_OpenExisting) Then
                            Dim cRw As New VaFc20Report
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
                    ReportLogger.WriteLine("Total RS Records (Employees): " & ReservedCounter)
                Next
                Me.WriteRecord(Me.GetFinalRecord(companyXml))
            End If
        Finally
            Me.CloseFile(companyId, False)
        End Try
    End Sub

    Private Function GetSubmitterRecord() As System.Text.StringBuilder
        GetSubmitterRecord = Me.BuildSubmitterRecord()
        ' Blanks out positions 11-36
        GetSubmitterRecord.Remove(11, 26)
        GetSubmitterRecord.Insert(11, New String(" "c, 26))
        ' Blanks out positions 94-215
        GetSubmitterRecord.Remove(94, 122)
        GetSubmitterRecord.Insert(94, New String(" "c, 122))
        ' Blanks out positions 273-294
        GetSubmitterRecord.Remove(273, 22)
        GetSubmitterRecord.Insert(273, New String(" "c, 22))
        ' Blanks out positions 350-394
        GetSubmitterRecord.Remove(350, 45)
        GetSubmitterRecord.Insert(350, New String(" "c, 45))
        ' Blanks out positions 437-511
        GetSubmitterRecord.Remove(437, 75)
        GetSubmitterRecord.Insert(437, New String(" "c, 75))
    End Function


    Private Function GetEmployerRecord(ByVal reportXml As System.Xml.XmlDocument) As System.Text.StringBuilder
        GetEmployerRecord = Me.BuildCompanyRecordRE(reportXml)

        GetEmployerRecord.Remove(16, 23)
        GetEmployerRecord.Insert(16, New String(" "c, 23))

        GetEmployerRecord.Remove(96, 22)
        GetEmployerRecord.Insert(96, New String(" "c, 22))

        ' Blanks out the rest of the record
        GetEmployerRecord.Remove(173, 339)
        GetEmployerRecord.Insert(173, New String(" "c, 339))
    End Function

    Private Function GetEmployeeRecord(ByVal reportXml As System.Xml.XmlDocument, ByVal employee As System.Xml.XmlNode) As System.Text.StringBuilder
        GetEmployeeRecord = Me.BuildSsaRecord(reportXml, employee)
        ' Blanks out 5 characters after sequence no.
        GetEmployeeRecord.Remove(4, 5)
        Dim s As String = "B"
        s = s.PadRight(5, " "c)
        GetEmployeeRecord.Insert(4, s)

        GetEmployeeRecord.Remove(226, 8)
        GetEmployeeRecord.Insert(226, New String(" "c, 8))

        GetEmployeeRecord.Remove(234, 8)
        GetEmployeeRecord.Insert(234, New String(" "c, 8))

        ' State account number
        GetEmployeeRecord.Remove(247, 20)
        s = reportXml.SelectSingleNode("//Company/StateAccountUI").InnerText
        If s.Trim.Length = 0 Then
            s = New String(ZeroChar, 20)
        End If
        s = s.PadLeft(20, ZeroChar)
        GetEmployeeRecord.Insert(247, s)

        GetEmployeeRecord.Remove(267, 40)
        GetEmployeeRecord.Insert(267, New String(" "c, 40))

        GetEmployeeRecord.Remove(307, 1)
        GetEmployeeRecord.Insert(307, "B")

        ' Blanks out the rest of the record
        GetEmployeeRecord.Remove(308, 204)
        GetEmployeeRecord.Insert(308, New String(" "c, 204))
    End Function

    Private Function GetEmployerTotalRecord(ByVal reportXml As System.Xml.XmlDocument) As System.Text.StringBuilder
        GetEmployerTotalRecord = Me.BuildRecordT(reportXml)

        ' All remaining fields are filled with zeroes
        GetEmployerTotalRecord.Remove(2, 510)
        GetEmployerTotalRecord.Insert(2, New String(ZeroChar, 510))
    End Function

    Private Function GetFinalRecord(ByVal reportXml As System.Xml.XmlDocument) As System.Text.StringBuilder
        GetFinalRecord = Me.BuildRecordF(reportXml)

        ' All remaining fields are filled with zeroes
        GetFinalRecord.Remove(2, 510)
        GetFinalRecord.Insert(2, New String(ZeroChar, 510))
    End Function


End Class
End Namespace
