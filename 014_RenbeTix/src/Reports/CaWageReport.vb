Option Strict Off
Namespace Reports
''' <summary>
''' Writes the California UI wage file as 512-character records: for each selected company a header,
''' one line per employee, then that company's totals record.
''' </summary>
Friend Class CaWageReport : Inherits MagneticMediaReport
    Private Shared reportLabel As String = "CA UI "
    Friend Sub New()
        MyBase.New()
        ReportCode = reportLabel
        ' Every Remove/Insert range below is laid out against this length. For example, 173 + 339
        ' and 297 + 215 both end at 512.
        RecordLength = 512
        '
    End Sub
    '
    Friend Shared Function GetReportCode() As String
        '
        Dim code As String = "MMREF"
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
    Friend Sub WriteCaReport(ByVal companyId As Integer, ByVal currentXml As Xml.XmlDocument)
        ' ' ' Generate the CA-UI file 
        '
        Dim result As RenbeTix.Support.cEnum.OpenCoResults
        ' 
        Dim companyXml As Xml.XmlDocument = Nothing
        Dim employeeNode As Xml.XmlNode
        Dim caReport As CaliforniaDe6Report
        Dim pageNumber As Integer
        '
        Dim companyIndex As Integer
        '
        InitializeReport(currentXml)
        '
        ' N.B. Alternative wage raports for RS only with different EmployeeCount codes 
        '      If in the future CA wants this support it will be from the modified SS-7/R2 codes(s)
        '
        '   "Alternative formats must be approved by your assigned Field Taxation office before you can begin filing."
        '   "Please contact your Field Taxation office for approval PRIOR TO filing in the new format."
        '
        '   SS-7/R2 = The only approvable Alternative format is "A modified SS-7/R2 form is available through the 
        '   "Payroll Express Program (PXP)".  Contact your Field Taxation office for more information on how to 
        '   apply as a PXP user to participant in this program."
        '
        Try
            If OpenOutputFile() Then 'OK
                ' 
                For companyIndex = 0 To CompanyIds.GetUpperBound(0)
                    ' The calling company's report XML is already built, so it is used as passed;
                    ' it is reopened only when another company was opened before it, so the wage
                    ' plan and branch codes on its employee lines are its own. Every other company is
                    ' opened and its DE 6 data is rebuilt.
                    If CompanyIds(companyIndex) = companyId Then
                        companyXml = currentXml
                        If companyIndex > 0 Then result = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.MagneticMedia, companyId, "")
                    Else
                        result = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.MagneticMedia, CompanyIds(companyIndex), "")
                        If result = RenbeTix.Support.cEnum.OpenCoResults.caOK Or result = RenbeTix.Support.cEnum.OpenCoResults.caExists Then
                            caReport = New CaliforniaDe6Report
                            ' The dates must be set before BuildReport so each company is reported for
                            ' the same period as the file.
                            caReport.SetDates(PeriodStart, PeriodEnd)
                            caReport.BuildReport()
                            companyXml = caReport.RpXML
                        Else
                            Continue For
                        End If
                    End If
                    ' 
                    ReportLogger.AddItem("")
                    ReportLogger.AddItem(companyXml.SelectSingleNode("//Company/Name").InnerText)
                    '
                    ' Company 
                    WriteRecord(BuildCompanyHeader(companyXml))
                    '
                    ' Company Records
                    TotalCompanies += 1
                    '
                    ReservedCounter = 0
                    ' Pages run from 1 to LastPage, so employees are written in page order. A LastPage
                    ' of 0 writes no employee lines, only the header and totals. CInt throws if
                    ' LastPage is not numeric.
                    For pageNumber = 1 To CInt(companyXml.SelectSingleNode("//WageList/LastPage").InnerText)
                        ' The page number is concatenated into the XPath, so only employees under the
                        ' matching Page element are selected.
                        For Each employeeNode In companyXml.SelectNodes("//Page[@Number=" & pageNumber & "]/Employee")
                            WriteRecord(BuildEmployeeLine(companyXml, employeeNode))
                            ' ReservedCounter is reset for each company and is the count logged below.
                            ' TotalEmployees keeps growing across all companies in the file.
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next
                    ReportLogger.AddItem("Total RS Records (Employees): " & ReservedCounter)
                    '
                    ' Report total 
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
    ''' Starts from the shared RE record and overwrites fixed ranges. Each Remove is paired with an
    ''' Insert of the same width, so the record length does not change.
    ''' </summary>
    Private Function BuildCompanyHeader(ByVal companyXml As Xml.XmlDocument) As System.Text.StringBuilder
        ' Replaces 
        '   PIC 9(12)     EMPLOYER-NUMBER.
        '   05 FILLER     PIC X(13).
        '   05 IDENT-REC  PIC X(40).
        '   05 FILLER     PIC X(173).
        Dim record As System.Text.StringBuilder
        '
        Dim fein As String
        '
        record = BuildCompanyRecordRE(companyXml)
        ' 
        record.Remove(2, 37)
        ' Positions 2–38 are blanked before the FEIN is written into part of that range at 7.
        record.Insert(2, New String(" ", 37))
        '
        record.Remove(7, 9)
        '
        fein = companyXml.SelectSingleNode("//Company/FEIN").InnerText()
        ' Hyphens are stripped and the value is padded to the 9-character field, e.g. "12-3456789"
        ' becomes "123456789".
        fein = fein.Replace("-", "").PadRight(9)
        '
        record.Insert(7, fein)
        '
        record.Remove(173, 339)
        ' Everything from 173 to the end of the 512-character record is blanked.
        record.Insert(173, New String(" ", 339))
        '
        Return record
        '
    End Function
    ''' <summary>
    ''' Starts from the SSA employee record and replaces the California-specific fields at fixed
    ''' offsets. Every Remove is matched by an Insert of equal width, so later offsets stay valid.
    ''' </summary>
    Private Function BuildEmployeeLine(ByVal companyXml As Xml.XmlDocument, ByVal employeeNode As Xml.XmlNode) As System.Text.StringBuilder
        '
        ' PIC X.             LOCATION-CODE.
        ' PIC 9(12)          EMPLOYER-NUMBER.
        ' PIC X(10).
        ' PIC X(100).
        '
        ' PIC X.             EMPLOYER-STATE.
        ' PIC X(13).
        ' PIC X(34).
        ' PIC 9(8).          STATE-ACCOUNT-NO
        ' PIC 999.           BRANCH-CODE.
        ' PIC X(17).
        '
        ' PIC X(11).         WAGES.
        ' PIC X(11).         TAXABLE-WAGES.
        '
        ' PIC X(215).
        '
        Dim record As System.Text.StringBuilder
        '
        Dim field As String
        '
        record = BuildSsaRecord(companyXml, employeeNode)
        '
        record.Remove(68, 126)
        ' Positions 68–193 are blanked.
        record.Insert(68, New String(" ", 126))
        record.Remove(194, 1)
        ' 
        field = AppState.Company.GetSetting("State Additional CA", "Wage Plan", "S")
        ' The wage plan code comes from the company's "State Additional CA" settings and defaults
        ' to "S". It fills the single position at 194.
        record.Insert(194, field)
        '
        record.Remove(213, 34)
        record.Insert(213, New String(" ", 34))
        record.Remove(247, 8)
        ' 
        field = companyXml.SelectSingleNode("//Company/StateAccountUI").InnerText()
        field = field.Replace("-", "").Replace(".", "").Replace(" ", "")
        If field.Length >= 8 Then field = field.Substring(0, 8)
        ' Separators are removed, the value is cut to 8 characters, then padded to 8 with has. For
        ' example, "123-4567.8" becomes "12345678".
        field = field.PadRight(8, PadChar)
        ' 
        record.Insert(247, field)
        '
        record.Remove(255, 3)
        ' 
        field = AppState.Company.GetSetting("State Additional CA", "Branch", "000")
        ' The branch code defaults to "000" and fills 255–257: a shorter one gets leading zeros,
        ' e.g. "1" becomes "001".
        field = field.PadLeft(3, PadChar)
        record.Insert(255, field)
        '
        record.Remove(258, 17)
        record.Insert(258, New String(" ", 17))
        record.Remove(275, 11)
        ' 
        field = employeeNode.SelectSingleNode("WHWages").InnerText()
        ' Removing the decimal separator turns a two-decimal amount into whole cents, e.g.
        ' "1234.56" becomes "123456", padded left to 11 with has.
        field = field.Replace(DecimalSeparator, "").PadLeft(11, PadChar)
        
        ' WHWages goes into the field at 275. WHAmount, below, goes into the one at 286.
        record.Insert(275, field)
        ' 
        record.Remove(286, 11)
        ' 
        field = employeeNode.SelectSingleNode("WHAmount").InnerText()
        field = field.Replace(DecimalSeparator, "").PadLeft(11, PadChar)
        '
        record.Insert(286, field)

        record.Remove(297, 215)
        ' The tail from 297 to 511 is blanked.
        record.Insert(297, New String(" ", 215))
        '
        Return record
        '
    End Function
    ''' <summary>
    ''' Builds the RST totals record on a blank buffer using Insert only. Each Insert index falls
    ''' just past the text already placed, so a buffer space separates consecutive fields.
    ''' Reordering these steps shifts every later field.
    ''' </summary>
    Private Function BuildTotalRecord(ByVal companyXml As Xml.XmlDocument) As System.Text.StringBuilder
        ' ' ' Report Control Total File Layout
        ' PIC XXXCODE
        ' PIC S9(7) COMP-3 NO. EMPLOYEES
        ' PIC X(2)         TAXING STATE ABBREVIATION
        ' PIC S9(12) COMP-3 AMOUNT TOTAL
        ' PIC S9(12) COMP-3 TAXABLE AMOUNT TOTAL
        ' PIC S9(12) COMP-3 H AND W TAXABLE AMOUNT TOTAL
        ' PIC S9(7) COMP-3  MONTH EMPLOYEE COUNTS
        ' PIC X(197)
        '
        Dim record As System.Text.StringBuilder
        Dim field As String
        '
        record = New System.Text.StringBuilder(New String(" ", RecordLength))
        ' The employee count goes at 3–9. Position 10 stays a buffer space before the state code
        ' at 11.
        record.Insert(0, "RST")
        '
        field = companyXml.SelectSingleNode("//WageList/Employees").InnerText()
        record.Insert(3, field.PadLeft(7, PadChar))
        '
        field = companyXml.SelectSingleNode("//TaxState").InnerText()
        ' The layout reserves two characters for the state code, at 11–12.
        field = GetStateCode(field)
        record.Insert(11, field)
        '
        field = companyXml.SelectSingleNode("//WageList/UIWages").InnerText()
        field = field.Replace(DecimalSeparator, "")
        record.Insert(14, field.PadLeft(14, PadChar))
        '
        field = companyXml.SelectSingleNode("//WageList/WHWages").InnerText()
        field = field.Replace(DecimalSeparator, "")
        record.Insert(29, field.PadLeft(14, PadChar))
        '
        field = companyXml.SelectSingleNode("//WageList/WHAmount").InnerText()
        field = field.Replace(DecimalSeparator, "")
        record.Insert(44, field.PadLeft(14, PadChar))
        '
        field = companyXml.SelectSingleNode("//EmployeeCount/Month1").InnerText()
        record.Insert(59, field.PadLeft(7, PadChar))
        ' An explicit single space separates the month counts at 66 and 74.
        record.Insert(66, " ")
        '
        field = companyXml.SelectSingleNode("//EmployeeCount/Month2").InnerText()
        record.Insert(67, field.PadLeft(7, PadChar))
        record.Insert(74, " ")
        '
        field = companyXml.SelectSingleNode("//EmployeeCount/Month3").InnerText()
        record.Insert(75, field.PadLeft(7, PadChar))
        '
        Return record
    End Function
End Class
End Namespace
