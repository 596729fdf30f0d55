' Writes the Oregon wage file: for each selected company, a header record from BuildReportHeader
' followed by one record per employee, with no transmitter record and no total records.
' ExportOrReport gets each company's data either from the caller's document or from an
' OregonCombinedPayrollTaxReport built with BuildReportXml23. The two builders patch base-class
' records from BuildCompanyRecordRE and BuildSsaRecord by removing fixed ranges and inserting new
' text.
Imports RenbeTix.Support

Namespace Reports
Friend Class OrUiWageReport
Inherits MagneticMediaReport
    '---------------------------------------------------------------------------
    ' File name/type:  CResults_C.vb / Visual Basic 
    ' Date last saved: 08/31/07
    ' Date last compiled: 08/31/07
    ' 
    ' Summary:  state form OR UI 
    '---------------------------------------------------------------------------
    Private Shared ReportTitle As String = "OR UI "
#Region " Init and finalize "

    Friend Sub New()
        ReportCode = ReportTitle
        ' Records in this export are 512 characters, wider than in the other state exports.
        RecordLength = 512
    End Sub


#End Region
#Region " Shared (static) methods "

    Friend Shared Function FileName() As String
        Return "WAGERPT" '*** control file name ***
    End Function
    Friend Shared Function HeaderText() As String
        Return ReportTitle
    End Function
#End Region

    Friend Sub ExportOrReport(ByVal lnFileID As Integer, ByVal RptDoc As System.Xml.XmlDocument)
        Dim IndivFileID As cEnum.OpenCoResults
        Dim i As Integer
        Dim XmlDoc As System.Xml.XmlDocument = Nothing  '--- pre-declaration for later reference
        InitializeReport(RptDoc)
        Dim Xn As System.Xml.XmlNode
        Dim cReport As OregonCombinedPayrollTaxReport
        Try
            If OpenOutputFile() Then
                ' A company that does not open is skipped. Each company that is written gets its
                ' header before its employees, which are taken page by page.
                For i = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(i) = lnFileID Then
                        XmlDoc = RptDoc    ' --- XmlDoc is set to RptDoc
                    Else
                        IndivFileID = RenbeTix.clsCMain.OpenCompany(cEnum.OpenCoCaller.MagneticMedia, CompanyIds(i), "")
                        If IndivFileID = cEnum.OpenCoResults.Opened Or IndivFileID = cEnum.OpenCoResults.AlreadyOpen Then
                            cReport = New OregonCombinedPayrollTaxReport()
                            cReport.SetDates(PeriodStart, PeriodEnd)
                            cReport.BuildReportXml23()
                            XmlDoc = cReport.RpXML
                        Else
                            Continue For
                        End If

                    End If
                    ReportLogger.WriteLine("")
                    ReportLogger.WriteLine(XmlDoc.SelectSingleNode("//Company/Name").InnerText)
                    WriteRecord(BuildReportHeader(XmlDoc))
                    TotalCompanies += 1
                    ReservedCounter = 0
                    For j As Integer = 1 To CType(XmlDoc.SelectSingleNode("//WageList/LastPage").InnerText, Integer)
                        For Each xn In XmlDoc.SelectNodes("//Page[@Number=" & j & "]/Employee")
                            WriteRecord(BuildEmployeeWageRecord(XmlDoc, xn)) '--- S record
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next
                Next

            End If
        Finally
            CloseFile(lnFileID, False)
        End Try

    End Sub

#Region " Make records "
    ''' <summary>
    ''' Clears positions 2 to 38 and 96 to 117 of the company record, and replaces everything from
    ''' 178 to the end with spaces. Being Protected, it can also be called from a derived class.
    ''' </summary>
    Protected Function BuildReportHeader(ByVal xmlDoc As System.Xml.XmlDocument) As System.Text.StringBuilder
        Dim sBuilder As System.Text.StringBuilder = BuildCompanyRecordRE(xmlDoc)
        sBuilder.Remove(2, 37)
        sBuilder.Insert(2, New String(" "c, 37))
        sBuilder.Remove(96, 22)
        sBuilder.Insert(96, New String(" "c, 22))
        sBuilder.Remove(178, 334)
        sBuilder.Insert(178, New String(" "c, 339))
        Return sBuilder
    End Function
    ''' <summary>
    ''' Blanks positions 68 to 93, 213 to 245 and 254 to 336 of the base record, then writes the
    ''' company's UI account number at 247 and the paid hours at 337.
    ''' </summary>
    Private Function BuildEmployeeWageRecord(ByVal xmlDoc As System.Xml.XmlDocument, ByVal xNode As System.Xml.XmlNode) As System.Text.StringBuilder
        Dim sBuilder As System.Text.StringBuilder = BuildSsaRecord(xmlDoc, xNode)
        sBuilder.Remove(68, 26)
        sBuilder.Insert(68, New String(" "c, 26))
        sBuilder.Remove(213, 33)
        sBuilder.Insert(213, New String(" "c, 33))

        sBuilder.Remove(247, 7) '*** Company's UI Account No
        Dim wsValue As String = xmlDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
        ' A blank account number is only logged; the record is still written, with the number
        ' zero-filled.
        If wsValue.Trim.Length = 0 Then
            ReportLogger.WriteLine("  Error: Company's UI account number is missing.")
        End If
        wsValue = wsValue.Replace("-", "")
        wsValue = wsValue.Replace(" ", "")
        ' After hyphens and spaces are removed, a shorter number is zero-filled on the left to
        ' seven characters, so "12345" becomes "0012345". A longer number is inserted whole and
        ' shifts the later positions.
        If wsValue.Length < 7 Then
            wsValue = wsValue.PadLeft(7, "0"c)
        End If
        sBuilder.Insert(247, wsValue)
        sBuilder.Remove(254, 83)
        sBuilder.Insert(254, New String(" "c, 83))

        sBuilder.Remove(337, 3) '*** Paid hours
        wsValue = xNode.SelectSingleNode("Hours").InnerText
        ' Hours above 999 are capped to fit three positions, so 1040 becomes "999". CInt throws if
        ' Hours is not numeric text.
        If CInt(wsValue) > 999 Then
            wsValue = "999"
        End If
        wsValue = wsValue.PadLeft(3, PadChar)
        sBuilder.Insert(337, wsValue)
        Return sBuilder
    End Function
#End Region
End Class
End Namespace
