' Writes the Oklahoma UI wage file: for each selected company, one employer record followed by one
' record per employee, with no transmitter record and no total records. ExportOkWages walks the
' companies, using the caller's document for the current company and building an OklahomaOesReport
' for each other company, and passes each document to the two builders. Both builders start from
' base-class records and rewrite fixed positions with Remove/Insert pairs.
Imports RenbeTix.Support

Namespace Reports
Friend Class OkUiWageExport
Inherits MagneticMediaReport
    '---------------------------------------------------------------------------
    ' File name/type:  CResults_B.vb / Visual Basic 
    ' Date last saved: 08/31/07
    ' Date last compiled: 08/31/07
    ' 
    ' Summary:  State form OK UI 
    '---------------------------------------------------------------------------
    Private Shared ReportTitle As String = "OK UI "
#Region " Init and finalize "

    Friend Sub New()
        ReportCode = ReportTitle
        RecordLength = 275
    End Sub

#End Region
#Region " Shared (static) methods "
    Friend Shared Function FileName() As String
        Return "UIWAGES.TXT" '*** control file name ***
    End Function
    Friend Shared Function HeaderText() As String
        Return ReportTitle
    End Function
#End Region

    Friend Sub ExportOkWages(ByVal lnFileID As Integer, ByVal RptDoc As System.Xml.XmlDocument)
        Dim IndivFileID As cEnum.OpenCoResults
        Dim i As Integer
        Dim XmlDoc As System.Xml.XmlDocument = Nothing  '--- pre-declaration for later reference
        InitializeReport(RptDoc)
        Dim Xn As System.Xml.XmlNode
        Dim cReport As OklahomaOesReport
        Try
            If OpenOutputFile() Then
                ' A company that cannot be opened is skipped entirely. Each company that is
                ' written gets its employer record first, then its employees page by page from 1
                ' to LastPage.
                For i = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(i) = lnFileID Then
                        XmlDoc = RptDoc    ' --- XmlDoc is set to RptDoc
                    Else
                        IndivFileID = RenbeTix.clsCMain.OpenCompany(cEnum.OpenCoCaller.MagneticMedia, CompanyIds(i), "")
                        If IndivFileID = cEnum.OpenCoResults.Opened Or IndivFileID = cEnum.OpenCoResults.AlreadyOpen Then
                            cReport = New OklahomaOesReport()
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
                    TotalCompanies += 1
                    ReservedCounter = 0
                    For j As Integer = 1 To CType(XmlDoc.SelectSingleNode("//WageList/LastPage").InnerText, Integer)
                        For Each xn In XmlDoc.SelectNodes("//Page[@Number=" & j & "]/Employee")
                            WriteRecord(BuildEmployeeWageRecord(XmlDoc, xn)) '--- S record
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next
                    ReportLogger.WriteLine("Total S Records (Employees): " & CStr(ReservedCounter))
                Next

            End If
        Finally
            CloseFile(lnFileID, False)
        End Try

    End Sub

#Region " Make records "
    ''' <summary>
    ''' Blanks positions 73 to 158 and 160 to 161 of the base company record, writes the UI account
    ''' number at 172, and clears the rest of the record from 190 onward.
    ''' </summary>
    Private Function BuildEmployerRecord(ByVal xmlDoc As System.Xml.XmlDocument) As System.Text.StringBuilder
        Dim sBuilder As System.Text.StringBuilder = BuildCompanyRecord(xmlDoc)
        sBuilder.Remove(73, 86)
        sBuilder.Insert(73, New String(" "c, 86))
        sBuilder.Remove(160, 2)
        sBuilder.Insert(160, "  ")
        sBuilder.Remove(172, 15) '*** State's Emp Num
        Dim wsValue As String = xmlDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
        wsValue = wsValue.Replace("-", "")
        wsValue = wsValue.Replace(" ", "")
        ' Unlike Ohio, both hyphens and spaces are removed and the number is left-aligned with
        ' trailing spaces, so "12 345-6" becomes "123456" followed by nine spaces.
        sBuilder.Insert(172, wsValue.PadRight(15, " "c))
        sBuilder.Remove(190, 87)
        sBuilder.Insert(190, New String(" "c, 87))
        Return sBuilder
    End Function
    ''' <summary>
    ''' Only covered wages (at 63) and taxable wages (at 91) are replaced. Each drops its decimal
    ''' separator and is right-aligned with PadChar in 14 positions. Every other field keeps what
    ''' BuildEmployeeRecord put there.
    ''' </summary>
    Private Function BuildEmployeeWageRecord(ByVal xmlDoc As System.Xml.XmlDocument, ByVal xNode As System.Xml.XmlNode) As System.Text.StringBuilder
        Dim sBuilder As System.Text.StringBuilder = BuildEmployeeRecord(xmlDoc, xNode)
        sBuilder.Remove(63, 14) '*** Covered Wages
        Dim wsValue As String = xNode.SelectSingleNode("UIWages").InnerText
        sBuilder.Insert(63, wsValue.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar))
        sBuilder.Remove(91, 14) '*** Taxable wages
        wsValue = xNode.SelectSingleNode("UITaxableWages").InnerText
        sBuilder.Insert(91, wsValue.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar))
        ' The account number uses the same format as in the employer record, and the 53 positions
        ' after it, from 161, are blanked.
        sBuilder.Remove(146, 15) '*** State's Emp Num 
        wsValue = xmlDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
        wsValue = wsValue.Replace("-", "")
        wsValue = wsValue.Replace(" ", "")
        sBuilder.Insert(146, wsValue.PadRight(15, " "c))
        sBuilder.Remove(161, 53)
        sBuilder.Insert(161, New String(" "c, 53))
        Return sBuilder
    End Function

#End Region
End Class
End Namespace
