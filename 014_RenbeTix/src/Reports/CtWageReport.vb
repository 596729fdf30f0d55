' Writes the Connecticut unemployment-insurance wage file in fixed 275-character records, grouped
' by company: a header, one employee record for each employee across all wage pages, and a total.
' The calling company's XML is used as passed, while each other company in CompanyIds is opened
' and rebuilt through CtUc2Report. Companies that fail to open are skipped. Bad postal codes, a
' missing UI registration number and invalid SSNs are written to ReportLogger, and the records are
' still produced.
Option Strict Off
Namespace Reports
Friend Class CtWageReport : Inherits MagneticMediaReport
    Private Shared reportLabel As String = "CT UI "
    Friend Sub New()
        MyBase.New()
        ReportCode = reportLabel
        ' Every record ends at this width: the header's last filler runs from 182 for 93
        ' characters, and the employee and total records end with 126 and 186 spaces after 149 and
        ' 89 characters of content.
        RecordLength = 275
        '
    End Sub
    '
    Friend Shared Function GetReportCode() As String
        '
        Dim code As String = "WAGEDATA"
        Return code
    End Function
    Friend Shared Function GetPrefix() As String
        ' 
        Dim prefix As String
        '
        prefix = reportLabel
        '
        Return prefix
        '
    End Function
    ''' <summary>
    ''' There is no transmitter record, so each company forms its own block of header, employee
    ''' records and total.
    ''' </summary>
    Friend Sub WriteCtReport(ByVal companyId As Integer, ByVal currentXml As Xml.XmlDocument)
        ' Report the data for company C
        '
        Dim result As RenbeTix.Support.cEnum.OpenCoResults
        Dim companyXml As Xml.XmlDocument = Nothing
        Dim employeeNode As Xml.XmlNode
        Dim uc2Report As CtUc2Report
        Dim pageNumber As Integer
        '
        Dim companyIndex As Integer
        '
        InitializeReport(currentXml)
        '
        Try
            ' When the file cannot be opened, no company is processed, but CloseFile still runs in
            ' the Finally block.
            If OpenOutputFile() Then
                ' 
                For companyIndex = 0 To CompanyIds.GetUpperBound(0)
                    ' The caller's company keeps its passed XML and is not reopened.
                    If CompanyIds(companyIndex) = companyId Then
                        companyXml = currentXml
                    Else
                        result = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.MagneticMedia, CompanyIds(companyIndex), "")
                        If result = RenbeTix.Support.cEnum.OpenCoResults.caOK Or result = RenbeTix.Support.cEnum.OpenCoResults.caExists Then
                            '
                            uc2Report = New CtUc2Report
                            uc2Report.SetDates(PeriodStart, PeriodEnd)
                            uc2Report.BuildUc2Data()
                            '
                            companyXml = uc2Report.RpXML
                        Else
                            ' A skipped company writes no header or total and leaves every counter
                            ' unchanged.
                            Continue For
                        End If
                    End If
                    ' 
                    ReportLogger.AddItem("")
                    ReportLogger.AddItem(companyXml.SelectSingleNode("//Company/Name").InnerText)
                    ' 
                    ' Company header 
                    WriteRecord(BuildCompanyHeader(companyXml))
                    '
                    TotalCompanies += 1
                    '
                    ReservedCounter = 0
                    ' Pages are read in order from 1 to LastPage; ReservedCounter counts this
                    ' company's employees, while TotalEmployees counts across all companies.
                    For pageNumber = 1 To CInt(companyXml.SelectSingleNode("//WageList/LastPage").InnerText)
                        For Each employeeNode In companyXml.SelectNodes("//Page[@Number=" & pageNumber & "]/Employee")
                            WriteRecord(BuildEmployeeLine(companyXml, employeeNode))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next
                    '
                    WriteRecord(BuildTotalRecord(companyXml))
                    '
                Next
            End If
        Finally
            '
            CloseFile(companyId, False)
        End Try
        '
    End Sub
    ''' <summary>
    ''' Overwrites fields of the shared company record, matching each Remove with inserts of the
    ''' same total width so later offsets stay in place; positions 0, 3–137 and 159 keep what
    ''' BuildCompanyRecord wrote.
    ''' </summary>
    Private Function BuildCompanyHeader(ByVal companyXml As Xml.XmlDocument) As System.Text.StringBuilder
        '
        Dim field As String = ""
        Dim record As System.Text.StringBuilder
        '
        record = BuildCompanyRecord(companyXml)
        ' 
        record.Remove(1, 2)
        ' The month comes from the period end date; for example, a period ending in March gives
        ' "3", padded left with PadChar to two characters.
        field = CDate(companyXml.SelectSingleNode("//ReportPeriod/DateEnd").InnerText()).Month.ToString().PadLeft(2, PadChar)
        record.Insert(1, field)
        '
        record.Remove(138, 10)
        field = companyXml.SelectSingleNode("//Company/State").InnerText()
        field = field.ToUpper.PadRight(10)
        record.Insert(138, field)
        '
        record.Remove(148, 5)
        ' Positions 148–152 hold "-" plus the four-character part of the postal code, or four
        ' spaces when that part is not exactly four characters long.
        record.Insert(148, "-")
        field = ExtractPart(4, companyXml.SelectSingleNode("//Company/PostalCode").InnerText)
        If field.Length <> 4 Then field = ""
        record.Insert(149, field.PadLeft(4, " "))
        record.Remove(153, 5)
        field = ExtractPart(5, companyXml.SelectSingleNode("//Company/PostalCode").InnerText)
        ' A bad five-character part is only logged, and whatever ExtractPart returned is still
        ' inserted at 153.
        If field.Trim.Length <> 5 Then
            ReportLogger.AddItem("  Error: Company's postal code is missing or invalid.")
        End If
        record.Insert(153, field)
        ' Alpha
        record.Remove(158, 1)
        field = "S"
        record.Insert(158, field)
        ' Two digits
        record.Remove(160, 2)
        record.Insert(160, "00")

        record.Remove(162, 6)
        record.Insert(162, New String(" ", 6))

        record.Remove(168, 2)
        field = companyXml.SelectSingleNode("//TaxState").InnerText()
        field = GetStateCode(field)
        record.Insert(168, field)

        record.Remove(170, 5)
        record.Insert(170, New String(" ", 5))
        '  
        record.Remove(175, 7)
        ' Dashes are stripped and the number is padded or cut to seven characters at 175–181; for
        ' example, "12-34567-89" becomes "1234567", and an empty value is logged and written as
        ' seven spaces.
        field = companyXml.SelectSingleNode("//Company/StateAccountUI").InnerText().Replace("-", "")
        If field.Trim.Length = 0 Then
            ReportLogger.AddItem("  Error: Company's UI Registration Number is missing or invalid.")
        End If
        field = field.PadRight(7, " ")
        record.Insert(175, field.Substring(0, 7))
        '
        record.Remove(182, 93)
        record.Insert(182, New String(" ", 93))
        '
        Return record
        '
    End Function
    ''' <summary>
    ''' Builds the record from blank space rather than from a shared record. Each insert offset
    ''' equals the combined width of the fields already inserted, so the fields sit back to back
    ''' ahead of the original spaces.
    ''' </summary>
    Private Function BuildEmployeeLine(ByVal companyXml As Xml.XmlDocument, ByVal employeeNode As Xml.XmlNode) As System.Text.StringBuilder
        ' Employee record
        ' 
        ' Pic X     Record type
        ' Pic 9(9)  SSAN 
        ' Pic X(27) Employee name (last name, then first name)
        ' Pic X(40) Address (both street lines)
        ' Pic X(25) City
        ' Pic X(10) State
        ' Pic X     -
        ' Pic X(4)  Zip + 4
        ' Pic X(5)  Zip
        ' Pic X
        ' Pic X(2)  Tax state
        ' Pic X(6)
        ' Pic 9(9)  Quarterly wages (UI) 
        ' Pic 9(9)  Taxable wages
        '
        Dim employeeName As String = ""
        Dim field As String
        Dim record As System.Text.StringBuilder
        '
        employeeName = employeeNode.SelectSingleNode("LastName").InnerText.Trim
        '
        field = employeeNode.SelectSingleNode("FirstName").InnerText.Trim
        ' An empty first name adds no trailing space; apostrophes, commas and periods are then
        ' removed, so "O'Neil" with "J." becomes "ONEIL J" after the upper-casing below.
        If field.Length > 0 Then
            employeeName = employeeName & " " & field
        End If
        employeeName = employeeName.Replace("'", "").Replace(",", "").Replace(".", "")
        '
        record = New System.Text.StringBuilder(New String(" ", RecordLength))
        ' 
        record.Insert(0, "S")
        ' 
        ' SSAN 
        field = employeeNode.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
        ' A bad SSN is logged and replaced by nine 9s, so the nine-digit column keeps its width.
        If field = "" Or Not IsValidSsn(field) Then
            ReportLogger.AddItem("  Error: " & employeeName & " SSAN is missing or invalid.")
            field = "999999999"
        End If
        record.Insert(1, field)
        ' Name
        field = employeeName.Trim.ToUpper
        ' Names are padded to 27 characters and then cut to 27, so longer names lose their tail.
        If field.Length < 27 Then
            field = field.PadRight(27, " ")
        End If
        record.Insert(10, field.Substring(0, 27))
        ' Street
        field = employeeNode.SelectSingleNode("Address/Street1").InnerText.Trim & " " & employeeNode.SelectSingleNode("Address/Street2").InnerText.Trim
        ' The two street lines are joined with a space, then padded or cut to 40 characters.
        If field.Length < 40 Then field = field.PadRight(40, " ")
        record.Insert(37, field.Substring(0, 40))
        ' City
        field = employeeNode.SelectSingleNode("Address/City").InnerText.Trim
        If field.Length < 25 Then field = field.PadRight(25, " ")
        record.Insert(77, field.Substring(0, 25))
        ' State
        field = employeeNode.SelectSingleNode("Address/State").InnerText.Trim
        If field.Length < 10 Then field = field.PadRight(10, " ")
        record.Insert(102, field.Substring(0, 10))
        ' Postal code
        record.Insert(112, "-")
        ' 
        field = ExtractPart(4, employeeNode.SelectSingleNode("Address/PostalCode").InnerText)
        ' The postal parts go in without padding, so the offsets 117 and 122 that follow assume
        ' parts of four and five characters.
        record.Insert(113, field)
        ' 
        field = ExtractPart(5, employeeNode.SelectSingleNode("Address/PostalCode").InnerText)
        record.Insert(117, field)
        ' 
        record.Insert(122, " ")
        ' Tax state
        field = companyXml.SelectSingleNode("//TaxState").InnerText
        field = GetStateCode(field)
        record.Insert(123, field)
        ' 
        record.Insert(125, New String(" ", 6))
        ' UI wages
        field = employeeNode.SelectSingleNode("UIWages").InnerText()
        ' Wages become nine implied-cent digits; for example, "1500.00" becomes "000150000".
        field = field.Replace(DecimalSeparator, "").PadLeft(9, "0")
        record.Insert(131, field)
        '
        ' Taxable wages
        field = employeeNode.SelectSingleNode("UITaxableWages").InnerText()
        field = field.Replace(DecimalSeparator, "").PadLeft(9, "0")
        record.Insert(140, field)
        '
        record.Insert(149, New String(" ", 126))
        '
        Return record
        '
    End Function
    Private Function BuildTotalRecord(ByVal companyXml As Xml.XmlDocument) As System.Text.StringBuilder
        Dim result As System.Text.StringBuilder
        Dim record As System.Text.StringBuilder
        Dim field As String
        '
        record = New System.Text.StringBuilder(New String(" ", RecordLength))
        ' 
        ' Total record
        '
        record.Insert(0, "F")
        '
        field = companyXml.SelectSingleNode("//WageList/Employees").InnerText.PadLeft(7, PadChar)
        ' The employee count is padded to seven characters and cut to its first seven.
        record.Insert(1, field.Substring(0, 7))
        record.Insert(8, " ")
        '   
        field = companyXml.SelectSingleNode("//UIData/UI_TaxableWages").InnerText.Replace(DecimalSeparator, "").PadLeft(16, PadChar)
        ' Money totals drop the decimal separator and fill 16 characters each, with a single space
        ' between fields; a longer value keeps only its leftmost 16 characters.
        record.Insert(9, field.Substring(0, 16))
        record.Insert(25, " ")
        '
        field = companyXml.SelectSingleNode("//UIData/UI_ExcessWages").InnerText.Replace(DecimalSeparator, "").PadLeft(16, PadChar)
        record.Insert(26, field.Substring(0, 16))
        record.Insert(42, " ")
        '
        field = companyXml.SelectSingleNode("//UIData/UI_SubjectWages").InnerText.Replace(DecimalSeparator, "").PadLeft(16, PadChar)
        record.Insert(43, field.Substring(0, 16))
        record.Insert(59, " ")
        '
        field = companyXml.SelectSingleNode("//UIData/UI_Remittance").InnerText.Replace(DecimalSeparator, "").PadLeft(11, PadChar)
        ' The remittance uses the same method in 11 characters.
        record.Insert(60, field.Substring(0, 11))
        record.Insert(71, " ")
        '
        field = companyXml.SelectSingleNode("//EmployeeCount/Month1").InnerText.PadLeft(5, PadChar)
        ' Monthly counts are padded to five characters but not cut, so a longer count shifts every
        ' field after it.
        record.Insert(72, field)
        record.Insert(77, " ")
        '
        field = companyXml.SelectSingleNode("//EmployeeCount/Month2").InnerText.PadLeft(5, PadChar)
        record.Insert(78, field)
        record.Insert(83, " ")
        '
        field = companyXml.SelectSingleNode("//EmployeeCount/Month3").InnerText.PadLeft(5, PadChar)
        record.Insert(84, field)
        ' The final 186 spaces bring the 89 characters of content up to the 275-character record
        ' width.
        record.Insert(89, New String(" ", 186))
        '
        result = record
        '
        Return result
        '
    End Function
End Class
End Namespace
