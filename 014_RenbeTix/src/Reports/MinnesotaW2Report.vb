' Writes a 512-character wage file: one employer record, then one state wage record per employee,
' for every company in CompanyIds. The control path matches the other state writers. The passed
' document serves the company whose ID equals hTransID, any other company is opened and rebuilt
' through MinnesotaUiReport, and a company that fails to open is skipped. Both records start from
' shared MagneticMediaReport layouts (BuildCompanyRecordRE and BuildSsaRecord), and the employee
' record then has its state-specific positions overwritten.
Option Explicit On
Option Strict On

Namespace Reports
Friend Class MinnesotaW2Report : Inherits MagneticMediaReport

#Region " Universal Magnetic Media - Minnesota"
    Private Shared mStatePrefix As String = "MN UI "

    Friend Sub New()
        ReportCode = mStatePrefix
        RecordLength = 512
    End Sub

    Friend Shared Function GetFileName() As String
        Return ("W2REPORT.txt")
    End Function

    Friend Shared Function GetStatePrefix() As String
        Return (mStatePrefix)
    End Function
#End Region

#Region " Report Format"
    Friend Sub WriteReport(ByVal hTransID As Integer, ByVal oXML As Xml.XmlDocument)
        Dim lLast As Integer
        Dim oXMLemployee As Xml.XmlNode
        Dim oXML_e As Xml.XmlDocument = Nothing

        ' Process Each Company
        InitializeReport(oXML)

        Try
            If OpenOutputFile() = True Then
                For lLast = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(lLast) = hTransID Then
                        oXML_e = oXML
                    Else
                        Dim eFound As RenbeTix.Support.cEnum.OpenCoResults
                        eFound = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.MagneticMedia, CompanyIds(lLast), "")
                        If eFound = RenbeTix.Support.cEnum.OpenCoResults.OpenCoMissing Or eFound = RenbeTix.Support.cEnum.OpenCoResults.OpenCoOK Then
                            Dim oWork As New MinnesotaUiReport
                            oWork.SetDates(PeriodStart, PeriodEnd)
                            oWork.BuildMnReport()
                            oXML_e = oWork.RpXML
                        Else
                            ' A failed open is not logged here; the company is skipped without a
                            ' report-log line and without being counted.
                            Continue For
                        End If
                    End If
                    ReportLogger.WriteLine("")
                    ReportLogger.WriteLine(oXML_e.SelectSingleNode("//Company/Name").InnerText)

                    ' Employer Record
                    WriteRecord(Print_RE_Header(oXML_e))

                    TotalCompanies += 1
                    ' ReservedCounter is per company and feeds only the log line below;
                    ' TotalEmployees accumulates across companies.
                    ReservedCounter = 0
                    Dim liLast As Integer
                    For liLast = 1 To CInt(oXML_e.SelectSingleNode("//WageList/LastPage").InnerText)
                        For Each oXMLemployee In oXML_e.SelectNodes("//Page[@Number=" & liLast & "]/Employee")
                            WriteRecord(Print_RS_Employee(oXML_e, oXMLemployee))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next
                    ReportLogger.WriteLine("Total RS Records (Employees): " & ReservedCounter)
                Next
            End If

        Finally
            CloseFile(hTransID, False)
        End Try
    End Sub

    Private Function Print_RE_Header(ByVal oXML As Xml.XmlDocument) As System.Text.StringBuilder
        Dim oSubbox As System.Text.StringBuilder = BuildCompanyRecordRE(oXML)
        Return (oSubbox)
    End Function

    ' State Wage Record
    Private Function Print_RS_Employee(ByVal oXML As Xml.XmlDocument, ByVal oEmp As Xml.XmlNode) As System.Text.StringBuilder
        ' Every change below pairs a Remove with an Insert at the same offset, so the record keeps
        ' its 512 characters only when each inserted text is exactly as wide as the span removed.
        Dim oSubbox As System.Text.StringBuilder = BuildSsaRecord(oXML, oEmp)
        oSubbox.Remove(226, 16)
        oSubbox.Insert(226, New String(" "c, 16))

        ' State Account Number
        oSubbox.Remove(247, 8)
        Dim sWork As String = oXML.SelectSingleNode("//Company/StateAccountUI").InnerText
        sWork = sWork.Replace(" ", "").Replace("-", "")
        ' Spaces and dashes are stripped. A blank account gives 8 blanks, and a shorter one is
        ' left-padded with PadChar. A longer one keeps its first 8 characters: '12345-6789'
        ' becomes '123456789', then '12345678'.
        If sWork.Trim.Length = 0 Then
            oSubbox.Insert(247, New String(" "c, 8))
        ElseIf sWork.Length > 8 Then
            oSubbox.Insert(247, sWork.Substring(0, 8).PadLeft(8, PadChar))
        ElseIf sWork.Length <= 8 Then
            oSubbox.Insert(247, sWork.PadLeft(8, PadChar))
        End If

        ' Tax Rate Area
        oSubbox.Remove(255, 4)
        sWork = oXML.SelectSingleNode("//Company/StateAccountUI").InnerText
        If sWork.Trim.Length < 4 Then
            sWork = "    "
        Else
            ' The tax rate area comes from the raw account, dashes included. Its last 4 characters
            ' are taken and any dash in them is removed, so '123456-0010' gives '0010'. Fewer than
            ' 4 non-blank characters yield 4 blanks.
            sWork = sWork.Substring(sWork.Length - 4, 4).Replace("-", "")
        End If
        If sWork.Length > 4 Then
            sWork = sWork.Substring(0, 4)
        End If
        oSubbox.Insert(255, sWork)

        ' Monthly Employment Indicators
        oSubbox.Remove(259, 1)
        ' Month1 to Month3 are copied as they are into the one-character slots at 259, 260 and
        ' 261.
        sWork = oEmp.SelectSingleNode("Month1").InnerText
        oSubbox.Insert(259, sWork)
        oSubbox.Remove(260, 1)
        sWork = oEmp.SelectSingleNode("Month2").InnerText
        oSubbox.Insert(260, sWork)
        oSubbox.Remove(261, 1)
        sWork = oEmp.SelectSingleNode("Month3").InnerText
        oSubbox.Insert(261, sWork)

        oSubbox.Remove(308, 22)
        oSubbox.Insert(308, New String(" "c, 22))

        ' Hours Worked
        oSubbox.Remove(337, 3)
        sWork = oEmp.SelectSingleNode("Hours").InnerText
        oSubbox.Insert(337, sWork.PadLeft(3, PadChar))

        ' Officer Indicator
        oSubbox.Remove(340, 1)
        ' CBool accepts text such as 'True' or 'False'; other text raises an InvalidCastException,
        ' which leaves WriteReport through its Finally block.
        If CBool(oEmp.SelectSingleNode("Officer").InnerText) Then
            sWork = "Y"
        Else
            sWork = " "
        End If
        oSubbox.Insert(340, sWork)

        ' Positions 341 to 510 are blanked, leaving the final position for the 'X' set next.
        oSubbox.Remove(341, 170)
        oSubbox.Insert(341, New String(" "c, 170))

        oSubbox.Remove(511, 1)
        oSubbox.Insert(511, "X")

        Return (oSubbox)
    End Function
#End Region

End Class
End Namespace
