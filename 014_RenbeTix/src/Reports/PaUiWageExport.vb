' Writes the Pennsylvania UI wage file: one transmitter record, then for each selected company an
' employer record, one record per employee and an employer total record, with no file total record
' at the end. ExportPaWages reuses the caller's document or builds a PaUc2FacsimileWageReport for
' each company, then passes it to the builders. The builders patch base-class records at fixed
' offsets with Remove/Insert pairs. PeriodMonthCode supplies the same four-character month code to
' both the employer records and the employee records.
Imports RenbeTix.Support

Namespace Reports
Friend Class PaUiWageExport
Inherits MagneticMediaReport
    '---------------------------------------------------------------------------
    ' File name/type:  CResults_D.vb / Visual Basic 
    ' Date last saved: 08/31/07
    ' Date last compiled: 08/31/07
    ' 
    ' Summary:  State form PA UI 
    '---------------------------------------------------------------------------
    Private Shared ReportTitle As String = "PA UI "
#Region " Init and finalize "

    Friend Sub New()
        ReportCode = ReportTitle
        RecordLength = 275
    End Sub

#End Region

#Region " Shared (static) methods "
    Friend Shared Function FileName() As String
        Return "PAWAGES.DAT" '*** control file name ***
    End Function
    Friend Shared Function HeaderText() As String
        Return ReportTitle
    End Function
#End Region

    ''' <summary>
    ''' Follows the same company loop as the other state exports: the current company reuses RptDoc,
    ''' other companies are opened and rebuilt, and companies that fail to open are skipped.
    ''' </summary>
    Friend Sub ExportPaWages(ByVal lnFileID As Integer, ByVal RptDoc As System.Xml.XmlDocument)
        Dim IndivFileID As cEnum.OpenCoResults
        Dim i As Integer
        Dim XmlDoc As System.Xml.XmlDocument = Nothing
        InitializeReport(RptDoc)
        Dim Xn As System.Xml.XmlNode
        Dim cReport As PaUc2FacsimileWageReport
        Try
            If OpenOutputFile() Then
                ' The transmitter record is written once, before the first company.
                WriteRecord(BuildPaTransmitterRecord())
                For i = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(i) = lnFileID Then
                        XmlDoc = RptDoc    ' --- XmlDoc is set to RptDoc
                    Else
                        IndivFileID = RenbeTix.clsCMain.OpenCompany(cEnum.OpenCoCaller.MagneticMedia, CompanyIds(i), "")
                        If IndivFileID = cEnum.OpenCoResults.Opened Or IndivFileID = cEnum.OpenCoResults.AlreadyOpen Then
                            cReport = New PaUc2FacsimileWageReport()
                            cReport.SetDates(PeriodStart, PeriodEnd)
                            cReport.BuildOutputXml()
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
                    ' Written after each company's employees. It reads only that company's
                    ' document and keeps no running totals.
                    WriteRecord(BuildEmployerTotalRecord(XmlDoc))
                    ReportLogger.WriteLine("Total S Records (Employees): " & CStr(ReservedCounter))
                Next
            End If
        Finally
            CloseFile(lnFileID, False)
        End Try

    End Sub

#Region " Make records "
    ''' <summary>
    ''' Blanks positions 1 to 4 and 14 to 29 of the base header, writes the PA account number at 5,
    ''' the contact telephone at 30 and the contact name at 54, and blanks 84 to 145. Each text
    ''' value is padded with spaces and then cut, so it fills exactly its width.
    ''' </summary>
    Private Function BuildPaTransmitterRecord() As System.Text.StringBuilder
        Dim sBuilder As System.Text.StringBuilder = BuildFileHeaderRecordB()
        sBuilder.Remove(1, 4)
        sBuilder.Insert(1, New String(" "c, 4))
        sBuilder.Remove(14, 16)
        sBuilder.Insert(14, New String(" "c, 16))
        sBuilder.Remove(5, 9)
        ' PadRight followed by Substring keeps the account number at exactly nine characters, so a
        ' longer number loses its tail.
        Dim wsValue As String = RenbeTix.cMM_XX_Transmitter.GetPaAccountNumber().PadRight(9, " "c)
        If wsValue.Length > 9 Then
            wsValue = wsValue.Substring(0, 9)
        End If
        sBuilder.Insert(5, wsValue)
        sBuilder.Remove(30, 24)
        wsValue = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactTelephone()
        ' An extension is appended as " EXT " plus the extension text, and the combined text is
        ' cut to 24 characters, so a long number with an extension can lose its end.
        If RenbeTix.cMM_XX_Transmitter.GetTransmitterContactExtension().Length > 0 Then
            wsValue = wsValue & " EXT " & RenbeTix.cMM_XX_Transmitter.GetTransmitterContactExtension()
        End If
        sBuilder.Insert(30, wsValue.PadRight(24, " "c).Substring(0, 24))
        sBuilder.Remove(54, 30)
        wsValue = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactName().PadRight(30, " "c)
        If wsValue.Length > 30 Then
            wsValue = wsValue.Substring(0, 30)
        End If
        sBuilder.Insert(54, wsValue)
        sBuilder.Remove(84, 62)
        sBuilder.Insert(84, New String(" "c, 62))
        Return sBuilder
    End Function
    ''' <summary>
    ''' Month of the period end date, padded to two characters with PadChar, followed by the
    ''' two-digit year to fill four positions. A June 2009 end date with "0" padding gives "0609".
    ''' PeriodEnd is the DateEnd InitializeReport read, and every company's document is built for it.
    ''' </summary>
    Private Function PeriodMonthCode() As String
        Return PeriodEnd.Month.ToString.PadLeft(2, PadChar) & (PeriodEnd.Year Mod 100).ToString.PadLeft(2, "0"c)
    End Function
    ''' <summary>
    ''' Writes the report month at 1, the company's state uppercased in 10 positions at 138, fixed
    ''' letters "S" at 158 and "B" at 167, the tax state's code at 168 and the UI account number at
    ''' 175. The gaps between these fields, and everything from 187, are blanked.
    ''' </summary>
    Private Function BuildEmployerRecord(ByVal xmlDoc As System.Xml.XmlDocument) As System.Text.StringBuilder
        Dim sBuilder As System.Text.StringBuilder = BuildCompanyRecord(xmlDoc)
        sBuilder.Remove(1, 4) '*** Report Month 
        Dim wsValue As String = PeriodMonthCode()
        sBuilder.Insert(1, wsValue)
        sBuilder.Remove(138, 10)
        wsValue = xmlDoc.SelectSingleNode("//Company/State").InnerText
        wsValue = wsValue.ToUpper.PadRight(10, " "c)
        sBuilder.Insert(138, wsValue)
        sBuilder.Remove(148, 5)
        sBuilder.Insert(148, New String(" "c, 5))
        sBuilder.Remove(158, 1)
        sBuilder.Insert(158, "S")
        sBuilder.Remove(159, 1)
        sBuilder.Insert(159, " ")
        sBuilder.Remove(162, 5)
        sBuilder.Insert(162, New String(" "c, 5))
        sBuilder.Remove(167, 1)
        sBuilder.Insert(167, "B")

        sBuilder.Remove(168, 2)
        wsValue = xmlDoc.SelectSingleNode("//TaxState").InnerText
        ' The code from GetStateCode fills two positions; a result of any other length would shift
        ' the later fields.
        wsValue = GetStateCode(wsValue)
        sBuilder.Insert(168, wsValue)
        sBuilder.Remove(170, 5)
        sBuilder.Insert(170, New String(" "c, 5))

        sBuilder.Remove(175, 9)
        wsValue = xmlDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
        ' The account number keeps its hyphens here and is space-padded, then cut to nine
        ' characters.
        wsValue = wsValue.PadRight(9, " "c)
        sBuilder.Insert(175, wsValue.Substring(0, 9))
        sBuilder.Remove(184, 1)
        sBuilder.Insert(184, " ")
        sBuilder.Remove(185, 2)
        sBuilder.Insert(185, "  ")
        sBuilder.Remove(187, 88)
        sBuilder.Insert(187, New String(" "c, 88))
        Return sBuilder
    End Function
    ''' <summary>
    ''' The name is built as last name, first name and middle initial, uppercased and space-padded
    ''' to 27 positions at 10. The record then gets the tax state code, the month code, the UI wages
    ''' and the weeks, and the remaining ranges are blanked.
    ''' </summary>
    Private Function BuildEmployeeWageRecord(ByVal xmlDoc As System.Xml.XmlDocument, ByVal xNode As System.Xml.XmlNode) As System.Text.StringBuilder
        Dim sBuilder As System.Text.StringBuilder = BuildEmployeeRecord(xmlDoc, xNode)
        ' Spaces inside the last and first names are removed before uppercasing, and commas and
        ' periods are stripped from the whole name afterwards, so "Van Dyke", "Mary Ann" and "lee"
        ' give "VANDYKE MARYANN L". With no first name, the space after the last name stays,
        ' giving "VANDYKE  L".
        Dim wsValue As String = xNode.SelectSingleNode("LastName").InnerText.Replace(" ", "").Trim.ToUpper & " "
        Dim wsName As String = xNode.SelectSingleNode("FirstName").InnerText.Replace(" ", "").Trim.ToUpper
        If wsName.Length > 0 Then
            wsValue += wsName
        End If
        wsName = xNode.SelectSingleNode("MiddleName").InnerText.Trim.ToUpper
        If wsName.Length > 0 Then
            wsValue = (wsValue & " " & wsName.Substring(0, 1))
        End If
        wsValue = wsValue.Replace(",", "")
        wsValue = wsValue.Replace(".", "")
        ' Names longer than 27 characters are cut to 27.
        If wsValue.Length > 27 Then wsValue = wsValue.Substring(0, 27)
        sBuilder.Remove(10, 27) 'Employee name
        sBuilder.Insert(10, wsValue.PadRight(27, " "c))

        sBuilder.Remove(37, 86)
        sBuilder.Insert(37, New String(" "c, 86))

        sBuilder.Remove(123, 2)
        wsName = xmlDoc.SelectSingleNode("//TaxState").InnerText
        wsName = GetStateCode(wsName)
        sBuilder.Insert(123, wsName)
        sBuilder.Remove(125, 2)
        sBuilder.Insert(125, "  ")
        sBuilder.Remove(127, 4)
        ' Uses the same month code as the employer record, taken from PeriodEnd and not from the
        ' employee's data.
        wsName = PeriodMonthCode()
        sBuilder.Insert(127, wsName)
        sBuilder.Remove(131, 9) '*** UI wages
        ' UI wages lose the decimal separator and are right-aligned with PadChar in nine
        ' positions, so "1234.56" becomes "123456" with three pad characters before it.
        wsName = xNode.SelectSingleNode("UIWages").InnerText
        wsName = wsName.Replace(CStr(DecimalSeparator), "").PadLeft(9, PadChar)
        sBuilder.Insert(131, wsName)

        sBuilder.Remove(140, 9)
        sBuilder.Insert(140, New String(" "c, 9))

        sBuilder.Remove(149, 2) '*** Weeks worked
        ' PadLeft followed by Substring keeps exactly two characters, so a three-character weeks
        ' value keeps only its first two.
        wsName = xNode.SelectSingleNode("Weeks").InnerText.PadLeft(2, PadChar)
        sBuilder.Insert(149, wsName.Substring(0, 2))
        sBuilder.Remove(151, 124)
        sBuilder.Insert(151, New String(" "c, 124))
        Return sBuilder
    End Function
    ''' <summary>
    ''' Keeps the employee count in the 7 positions at 1 and the UI subject wages, without the
    ''' decimal separator, in the 13 positions at 261. Positions 8 to 260 are blanked. Unlike the
    ''' Ohio total record, it adds nothing to any running total.
    ''' </summary>
    Private Function BuildEmployerTotalRecord(ByVal xmlDoc As System.Xml.XmlDocument) As System.Text.StringBuilder
        Dim sBuilder As System.Text.StringBuilder = BuildTotalRecord(xmlDoc)
        sBuilder.Remove(1, 7) '*** Number of employees
        Dim wsValue As String = xmlDoc.SelectSingleNode("//WageList/Employees").InnerText
        wsValue = wsValue.PadLeft(7, PadChar)
        sBuilder.Insert(1, wsValue)
        sBuilder.Remove(8, 253)
        sBuilder.Insert(8, New String(" "c, 253))
        sBuilder.Remove(261, 13)
        wsValue = xmlDoc.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
        wsValue = wsValue.Replace(CStr(DecimalSeparator), "").PadLeft(13, PadChar)
        sBuilder.Insert(261, wsValue)
        Return sBuilder
    End Function
#End Region
End Class
End Namespace
