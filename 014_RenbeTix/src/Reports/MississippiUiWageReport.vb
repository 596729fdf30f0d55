' Writes a 275-character UI wage file that holds only employee records, with no transmitter,
' employer or total records. WriteReport walks CompanyIds like the other state writers. It reuses
' the passed document for the hTransID company and rebuilds others through MsUi2Report.
' Print_UIW_Base turns each Employee node into one record: it takes the BuildEmployeeRecord layout
' from MagneticMediaReport and overwrites the SSN, wage, filler and account positions.
Option Explicit On
Option Strict On

Namespace Reports
Friend Class MississippiUiWageReport : Inherits MagneticMediaReport

#Region " Universal Magnetic Media - Mississippi"
    Private Shared mStatePrefix As String = "MS UI "

    Friend Sub New()
        ReportCode = mStatePrefix
        RecordLength = 275
    End Sub

    Friend Shared Function GetFileName() As String
        Return ("UIWAGE.TXT")
    End Function

    Friend Shared Function GetStatePrefix() As String
        Return (mStatePrefix)
    End Function
#End Region

#Region " Report Format"
    Friend Sub WriteReport(ByVal hTransID As Integer, ByVal oXML As Xml.XmlDocument)
        Dim lLast As Integer
        Dim oXMLempl As Xml.XmlNode

        ' Process Each Company
        InitializeReport(oXML)

        Try
            If OpenOutputFile() = True Then
                Dim oXML_e As Xml.XmlDocument = Nothing, eFound As RenbeTix.Support.cEnum.OpenCoResults
                For lLast = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(lLast) = hTransID Then
                        oXML_e = oXML
                    Else
                        eFound = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.MagneticMedia, CompanyIds(lLast), "")
                        If eFound = RenbeTix.Support.cEnum.OpenCoResults.OpenCoMissing Or eFound = RenbeTix.Support.cEnum.OpenCoResults.OpenCoOK Then
                            Dim oWork As New MsUi2Report
                            oWork.SetDates(PeriodStart, PeriodEnd)
                            oWork.BuildMsUi2Xml()
                            oXML_e = oWork.RpXML
                        Else
                            ' A company that fails to open is skipped without a log line and is
                            ' not counted.
                            Continue For
                        End If
                    End If
                    ReportLogger.WriteLine("")
                    ReportLogger.WriteLine(oXML_e.SelectSingleNode("//Company/Name").InnerText)

                    TotalCompanies += 1
                    ' ReservedCounter restarts per company and feeds only the per-company log
                    ' line; TotalEmployees keeps growing.
                    ReservedCounter = 0
                    Dim liLast As Integer
                    For liLast = 1 To CInt(oXML_e.SelectSingleNode("//WageList/LastPage").InnerText)
                        For Each oXMLempl In oXML_e.SelectNodes("//Page[@Number=" & liLast & "]/Employee")
                            WriteRecord(Print_UIW_Base(oXML_e, oXMLempl))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next
                    ReportLogger.WriteLine("Total Employees: " & ReservedCounter)
                Next
            End If

        Finally
            CloseFile(hTransID, False)
        End Try
    End Sub

    ' Base - Employee formatting routine
    Private Function Print_UIW_Base(ByVal oXML As Xml.XmlDocument, ByVal oEmp As Xml.XmlNode) As System.Text.StringBuilder
        Dim oSubbox As System.Text.StringBuilder
        Dim sWork As String
        oSubbox = BuildEmployeeRecord(oXML, oEmp)

        ' Positions 1 to 9 take the SSN with dashes removed. A missing or invalid one becomes 'I'
        ' and eight blanks, still nine characters wide, so the record is written anyway.
        oSubbox.Remove(1, 9)
        sWork = oEmp.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
        If sWork = "" Or IsValidSsn(sWork) = False Then
            sWork = "I        "
        End If
        oSubbox.Insert(1, sWork)

        oSubbox.Remove(49, 14)
        sWork = oEmp.SelectSingleNode("UIWages").InnerText
        ' The DecimalSeparator character is stripped to give cents, so '1500.25' becomes '150025',
        ' left-padded to 14.
        sWork = sWork.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
        oSubbox.Insert(49, sWork)

        ' Positions 63 to 145 are blanked over whatever the base layout placed there.
        oSubbox.Remove(63, 83)
        oSubbox.Insert(63, New String(" "c, 83))

        oSubbox.Remove(146, 15)
        sWork = oXML.SelectSingleNode("//Company/StateAccountUI").InnerText
        sWork = sWork.Replace("-", "")
        sWork = sWork.Replace("/", "")
        sWork = sWork.Replace("\", "")
        sWork = sWork.Replace(" ", "")
        ' Dashes, slashes, backslashes and spaces are removed first. Any result other than exactly
        ' 10 characters is logged as an error, but it is still written, padded right to 15.
        If sWork.Length = 0 Or sWork.Length < 10 Or sWork.Length > 10 Then
            ReportLogger.WriteLine("  Error: Account Number is missing or invalid.")
        End If
        sWork = sWork.PadRight(15, " "c)
        oSubbox.Insert(146, sWork)

        Return (oSubbox)
    End Function
#End Region

End Class
End Namespace
