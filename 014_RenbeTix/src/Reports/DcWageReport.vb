' Builds the DC UI wage file as fixed-width records whose RecordLength is 275. WriteReport opens
' the output and writes a transmitter record and a header record. For each id in CompanyIds it
' gets wage XML: the passed document for the company matching intX, otherwise a DcUc30Report built
' after opening that company. It then writes an employer record, one employee record per Employee
' node page by page, and a company total record. eDC_MTotal adds each company's sums into the
' Reserved fields, and WriteReport counts companies and employees, so eDC_FTotal, written once
' after the loop, can report file-wide figures.
Imports RenbeTix.Support
Namespace Reports
Friend Class DcWageReport
    Inherits MagneticMediaReport

    Private Shared gCoState As String = "DC UI "
    Friend Sub New()
        MyBase.New()

        Me.ReportCode = gCoState
        Me.RecordLength = 275
    End Sub

    Friend Shared Function OutputFileName() As String
        Dim oStr As String = "DCWAGE.TXT"

        Return oStr
    End Function
    Friend Shared Function UiPrefix() As String
        Dim oStr As String = gCoState
        Return oStr
    End Function
    Friend Sub WriteReport(ByVal intX As Integer, ByVal XML As Xml.XmlDocument)
        Dim res As cEnum.OpenCoResults
        Dim iCo As Integer

        Dim oXML As Xml.XmlDocument = Nothing
        Me.InitializeReport(XML)
        Dim nodeEmployee As Xml.XmlNode
        Dim EEE As DcUc30Report
        Dim iPage As Integer
        Try
            If Me.OpenOutputFile() Then

                ' The transmitter and header records are written once per file, before any company
                ' data.
                Me.WriteRecord(BuildTransmitterRecord())

                Me.WriteRecord(UIeDC_Top_Arizona())
                For iCo = 0 To CompanyIds.GetUpperBound(0)
                    'do co stuff here.
                    If CompanyIds(iCo) = intX Then
                        ' The company matching intX reuses the document the caller passed instead
                        ' of being reopened.
                        oXML = XML
                    Else
                        ' Any other id is opened and its XML rebuilt for PeriodStart to PeriodEnd.
                        res = RenbeTix.clsCMain.OpenCompany(cEnum.OpenCoCaller.eTaxFiling, _
                                CompanyIds(iCo), "")
                        If res = cEnum.OpenCoResults.eSuccess Or res = cEnum.OpenCoResults.eSuccessClosedByUser Then
                            EEE = New DcUc30Report
                            EEE.SetDates(PeriodStart, PeriodEnd)
                            EEE.BuildReportXml14()
                            oXML = EEE.RpXML
                        Else
                            ' A company that fails to open is skipped entirely: it gets no
                            ' records, no log lines and no counts.
                            Continue For
                        End If
                    End If
                    ReportLogger.WriteToFilingHistoryLog("")
                    ReportLogger.WriteToFilingHistoryLog(oXML.SelectSingleNode("//Company/Name").InnerText)

                    Me.WriteRecord(Me.eDC_Data(oXML))
                    TotalCompanies += 1
                    ' ReservedCounter counts only this company's employee records and is logged
                    ' after its total record, while TotalEmployees keeps running across companies
                    ' for the final record.
                    ReservedCounter = 0
                    ' Employees are read page by page from 1 to LastPage; a page with no Employee
                    ' nodes simply adds nothing.
                    For iPage = 1 To CInt(oXML.SelectSingleNode("//WageList/LastPage").InnerText)
                        For Each nodeEmployee In oXML.SelectNodes("//Page[@Number=" & iPage & "]/Employee")
                            Me.WriteRecord(eDC_W_Data(oXML, nodeEmployee))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next

                    ' The total record must follow the company's employee records; eDC_MTotal also
                    ' adds this company's sums into the Reserved totals that eDC_FTotal reads.
                    Me.WriteRecord(Me.eDC_MTotal(oXML))
                    ReportLogger.WriteToFilingHistoryLog("Total S Records (Employees): " & ReservedCounter)
                Next
                ' Written once after all companies; oXML is the last company processed and only
                ' feeds BuildFinalRecord, since the counts and sums come from the accumulated
                ' fields.
                Me.WriteRecord(Me.eDC_FTotal(oXML))

            End If
        Finally
            ' CloseFile runs even when a record builder throws, for example on a missing XML node.
            CloseFile(intX, False)
        End Try

    End Sub
    ''' <summary>
    ''' Takes the generic file header and overwrites the two characters at index 22: "D " when
    ''' GetTransmitterMedia returns "Disk", "CD" for any other value. Both codes are two characters,
    ''' so the record keeps its length.
    ''' </summary>
    Private Function UIeDC_Top_Arizona() As Text.StringBuilder '= Header Record
        Dim retSB, sb As Text.StringBuilder

        sb = BuildFileHeaderRecordB()
        sb.Remove(22, 2)
        Dim str As String
        If RenbeTix.cMM_XX_Transmitter.GetTransmitterMedia() = "Disk" Then
            str = "D "
        Else
            str = "CD"
        End If
        sb.Insert(22, str)

        retSB = sb

        Return retSB
    End Function
    ''' <summary>
    ''' Starts from the common employer record and puts the UI account number into the 15 characters
    ''' at index 172, with hyphens, slashes and spaces removed and right-padded with spaces; "12-345
    ''' 6" becomes "123456" followed by nine spaces.
    ''' </summary>
    Private Function eDC_Data(ByVal XML As Xml.XmlDocument) As Text.StringBuilder
        Dim rtrn, sb As Text.StringBuilder
        Dim strID As String = ""
        sb = BuildCompanyRecord(XML)
        '1-171 = same as regular company record
        sb.Remove(172, 15)
        strID = XML.SelectSingleNode("//Company/StateAccountUI").InnerText
        strID = strID.Replace("-", "")
        strID = strID.Replace("/", "")
        strID = strID.Replace(" ", "")
        strID = strID.PadRight(15, " ")

        sb.Insert(172, strID)

        rtrn = sb

        Return rtrn
    End Function
    ''' <summary>
    ''' Rewrites the wage fields of the common employee record. Each amount has the decimal
    ''' separator removed and is left-padded with '0' to 14 digits, so "1234.56" becomes
    ''' "00000000123456". The spans at 49, 105 and 120 are filled with FillerZero. Each insert must
    ''' match the removed width for later offsets to stay aligned.
    ''' </summary>
    Private Function eDC_W_Data(ByVal XML As Xml.XmlDocument, _
                                ByVal nodeEmployee As Xml.XmlNode) As Text.StringBuilder
        Dim rtrn As Text.StringBuilder
        Dim sb As Text.StringBuilder = Me.BuildEmployeeRecord(XML, nodeEmployee)

        '1-48  = same as regular employee record
        sb.Remove(49, 14)
        sb.Insert(49, New String(Me.FillerZero, 14))

        sb.Remove(63, 14)

        Dim sSource As String
        sSource = nodeEmployee.SelectSingleNode("UIWages").InnerText
        sSource = sSource.Replace(Me.DecimalSeparator, "")
        sSource = sSource.PadLeft(14, "0"c)

        sb.Insert(63, sSource)

        sb.Remove(77, 14)
        sSource = nodeEmployee.SelectSingleNode("UIExcessWages").InnerText
        sSource = sSource.Replace(Me.DecimalSeparator, "")
        sSource = sSource.PadLeft(14, "0"c)

        sb.Insert(77, sSource)

        sb.Remove(91, 14)
        sSource = nodeEmployee.SelectSingleNode("UITaxableWages").InnerText
        sSource = sSource.Replace(Me.DecimalSeparator, "")
        sSource = sSource.PadLeft(14, "0"c)

        sb.Insert(91, sSource)

        sb.Remove(105, 15)
        sb.Insert(105, New String(Me.FillerZero, 15))

        sb.Remove(120, 9)
        sb.Insert(120, New String(Me.FillerZero, 9))

        'UI account number
        sb.Remove(146, 15)
        ' Same cleanup as in eDC_Data, so employer and employee records carry the same account
        ' value.
        sSource = XML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "").Replace("/", "")
        sSource = sSource.Replace(" ", "").PadRight(15, " "c)
        sb.Insert(146, sSource)

        ' The three month fields take the node text unchanged in one-character slots, so each
        ' MonthN value must be a single character to keep positions 212 onward aligned.
        sb.Remove(211, 1)
        sb.Insert(211, nodeEmployee.SelectSingleNode("Month1").InnerText)
        sb.Remove(212, 1)
        sb.Insert(212, nodeEmployee.SelectSingleNode("Month2").InnerText)
        sb.Remove(213, 1)
        sb.Insert(213, nodeEmployee.SelectSingleNode("Month3").InnerText)

        rtrn = sb
        Return rtrn
    End Function

    ''' <summary>
    ''' Fills the per-company total record from the WageList, UIData and EmployeeCount nodes. As a
    ''' side effect it adds the three wage totals to ReservedTotalA/B/C and the three monthly counts
    ''' to ReservedIndexA/B/C for eDC_FTotal, so it must run exactly once per company for the file
    ''' totals to match.
    ''' </summary>
    Private Function eDC_MTotal(ByVal XML As Xml.XmlDocument) As Text.StringBuilder
        Dim rtrn As Text.StringBuilder
        Dim decDue As Decimal
        Dim sb As Text.StringBuilder = BuildTotalRecord(XML)
        sb.Remove(1, 7)
        Dim sngRate As Double
        Dim sSource As String = XML.SelectSingleNode("//WageList/Employees").InnerText
        sSource = sSource.PadLeft(7, Me.FillerZero)
        sb.Insert(1, sSource)

        'Quarterly Total UI Wages
        sb.Remove(26, 14)
        sSource = XML.SelectSingleNode("//WageList/UIWages").InnerText
        sSource = sSource.Replace(Me.DecimalSeparator, "").PadLeft(14, Me.FillerZero)
        sb.Insert(26, sSource)
        ' CLng of the separator-free digits accumulates the amount in its smallest unit; "1234.56"
        ' adds 123456.
        Me.ReservedTotalA += CLng(sSource)

        'Quarterly Total Excess Wages
        sb.Remove(40, 14)
        sSource = XML.SelectSingleNode("//WageList/UIExcessWages").InnerText
        sSource = sSource.Replace(Me.DecimalSeparator, "").PadLeft(14, Me.FillerZero)
        sb.Insert(40, sSource)
        Me.ReservedTotalB += CLng(sSource)

        'Quarterly Total UI Taxable Wages
        sb.Remove(54, 14)
        sSource = XML.SelectSingleNode("//WageList/UITaxableWages").InnerText
        sSource = sSource.Replace(Me.DecimalSeparator, "").PadLeft(14, Me.FillerZero)
        sb.Insert(54, sSource)
        Me.ReservedTotalC += CLng(sSource)

        'employers tax rate
        sb.Remove(81, 6)
        ' The two rates are added, divided by 100 and formatted with five decimals and no leading
        ' zero: 2.7 plus 0.2 gives 0.029, written ".02900", exactly six characters.
        sngRate = CDbl(XML.SelectSingleNode("//UIData/UI_Rate").InnerText)
        sngRate += CDbl(XML.SelectSingleNode("//UIData/UI_AARate").InnerText)
        sSource = Format((sngRate / 100), ".00000").ToString
        sb.Insert(81, sSource.PadRight(6, Me.FillerZero))

        'Quarterly Tax Due
        sb.Remove(87, 13)
        ' Tax due sums both due amounts and formats them with two decimals before the separator is
        ' removed: 150.5 plus 10.25 gives "160.75", then "16075", padded to 13.
        decDue = CDec(XML.SelectSingleNode("//UIData/UI_TaxDue").InnerText)
        decDue += CDec(XML.SelectSingleNode("//UIData/UI_AATaxDue").InnerText)
        sSource = Format(decDue, "0.00")
        sSource = sSource.Replace(Me.DecimalSeparator, "").PadLeft(13, Me.FillerZero)
        sb.Insert(87, sSource)

        sb.Remove(100, 11)
        sb.Insert(100, New String(Me.FillerZero, 11))

        'interest
        sb.Remove(111, 11)
        ' Unlike tax due, interest, penalty, credit and remittance are not reformatted, so the
        ' digits written depend on how many decimals the XML text holds.
        sSource = XML.SelectSingleNode("//UIData/UI_Interest").InnerText.Replace(Me.DecimalSeparator, "")
        sb.Insert(111, sSource.PadLeft(11, Me.FillerZero))
        'penalty
        sb.Remove(122, 11)
        sSource = XML.SelectSingleNode("//UIData/UI_Penalty").InnerText.Replace(Me.DecimalSeparator, "")
        sb.Insert(122, sSource.PadLeft(11, Me.FillerZero))

        'credit
        sb.Remove(133, 11)
        sSource = XML.SelectSingleNode("//UIData/UI_Credit").InnerText.Replace(Me.DecimalSeparator, "")
        sb.Insert(133, sSource.PadLeft(11, Me.FillerZero))

        'blank
        sb.Remove(148, 26)
        sb.Insert(148, New String(" "c, 26))

        'remittance
        sb.Remove(174, 11)
        sSource = XML.SelectSingleNode("//UIData/UI_Remittance").InnerText.Replace(Me.DecimalSeparator, "")
        sb.Insert(174, sSource.PadLeft(11, Me.FillerZero))

        'blank
        sb.Remove(185, 41)
        sb.Insert(185, New String(" "c, 41))

        'month1
        sb.Remove(226, 7)
        sSource = XML.SelectSingleNode("//EmployeeCount/Month1").InnerText
        sSource = sSource.PadLeft(7, Me.FillerZero)
        sb.Insert(226, sSource)
        ' Each monthly count also accumulates into ReservedIndexA/B/C for the final record.
        Me.ReservedIndexA += CInt(sSource)

        'month2
        sb.Remove(233, 7)
        sSource = XML.SelectSingleNode("//EmployeeCount/Month2").InnerText
        sSource = sSource.PadLeft(7, Me.FillerZero)
        sb.Insert(233, sSource)
        Me.ReservedIndexB += CInt(sSource)

        'month3
        sb.Remove(240, 7)
        sSource = XML.SelectSingleNode("//EmployeeCount/Month3").InnerText
        sSource = sSource.PadLeft(7, Me.FillerZero)
        sb.Insert(240, sSource)
        Me.ReservedIndexC += CInt(sSource)

        rtrn = sb
        Return rtrn
    End Function

    ''' <summary>
    ''' Builds the file trailer from counters that WriteReport and eDC_MTotal accumulated. Employee
    ''' and employer record counts go into 10-character fields, the three wage sums into
    ''' 15-character fields at 40, 55 and 70, and the monthly counts into 8-character fields at 115,
    ''' 123 and 131. It reads no company data of its own, so it must run after the last eDC_MTotal.
    ''' </summary>
    Private Function eDC_FTotal(ByVal XML As Xml.XmlDocument) As Text.StringBuilder
        Dim rtrn As Text.StringBuilder
        Dim sb As Text.StringBuilder = BuildFinalRecord(XML)
        '1-10 = Count of S Records (employees)
        sb.Remove(1, 10)
        Dim sSource As String = CStr(Me.TotalEmployees).PadLeft(10, Me.FillerZero)
        sb.Insert(1, sSource)

        '11-20 = Count of W Records (employers)
        sb.Remove(11, 10)
        sSource = CStr(Me.TotalCompanies).PadLeft(10, Me.FillerZero)
        sb.Insert(11, sSource)

        'blank
        sb.Remove(25, 15)
        sb.Insert(25, New String(" "c, 15))

        sb.Remove(40, 15)
        sSource = CStr(Me.ReservedTotalA).PadLeft(15, Me.FillerZero)
        sb.Insert(40, sSource)

        sb.Remove(55, 15)
        sSource = CStr(Me.ReservedTotalB).PadLeft(15, Me.FillerZero)
        sb.Insert(55, sSource)

        sb.Remove(70, 15)
        sSource = CStr(Me.ReservedTotalC).PadLeft(15, Me.FillerZero)
        sb.Insert(70, sSource)

        sb.Remove(115, 8)
        sSource = CStr(Me.ReservedIndexA).PadLeft(8, Me.FillerZero)
        sb.Insert(115, sSource)

        sb.Remove(123, 8)
        sSource = CStr(Me.ReservedIndexB).PadLeft(8, Me.FillerZero)
        sb.Insert(123, sSource)

        sb.Remove(131, 8)
        sSource = CStr(Me.ReservedIndexC).PadLeft(8, Me.FillerZero)
        sb.Insert(131, sSource)

        rtrn = sb
        Return rtrn

    End Function

End Class
End Namespace
