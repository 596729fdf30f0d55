' Writes the Colorado unemployment-insurance wage file in fixed 276-character records. It writes
' one transmitter header, then one employee record for each employee on every wage page of each
' selected company, then one closing total record. The calling company's XML is used as passed,
' while each other company in CompanyIds is opened and rebuilt through ColoradoUitr1Report.
' Companies that fail to open are skipped. The counters inherited from the base class add up
' across companies.
Option Strict Off
Namespace Reports
Friend Class CoWageReport : Inherits MagneticMediaReport
    Private Shared reportLabel As String = "CO UI "
    Friend Sub New()
        MyBase.New()
        ReportCode = reportLabel
        ' Each builder below keeps this width by pairing every Remove with an Insert of the same
        ' length; for example, the trailing transmitter filler starts at 207 and is 69 long, which
        ' reaches exactly 276.
        RecordLength = 276
        '
    End Sub
    '
    Friend Shared Function BuildFileName(ByVal periodDate As Date) As String
        ' 
        Dim fileName, name As String
        '
        If RenbeTix.cMM_XX_Transmitter.GetTransmitterName() = "" Then
            name = AppState.Session.Co.Name
        Else
            name = RenbeTix.cMM_XX_Transmitter.GetTransmitterName()
        End If
        '
        name = name & " "
        ' Appending the integer 0 adds the character "0", and the sum on the next line is computed
        ' before it is appended; if Quarter returns 2, the name gains "3", giving the name, a
        ' space, "03", the four-digit year and ".wdf".
        name = name & 0
        name = name & (RenbeTix.Support.cGen.Quarter(periodDate) + 1)
        name = name & periodDate.Year
        name = name & ".wdf"
        '
        fileName = name
        '
        Return fileName
        '
    End Function
    '
    Friend Shared Function GetPrefix() As String
        ' 
        Dim prefix As String
        '
        prefix = reportLabel
        '
        Return prefix
        '
    End Function
    Friend Sub WriteCoReport(ByVal companyId As Integer, ByVal currentXml As Xml.XmlDocument)
        ' Report the data for company C
        '
        Dim result As RenbeTix.Support.cEnum.OpenCoResults
        Dim companyXml As Xml.XmlDocument = Nothing
        Dim employeeNode As Xml.XmlNode
        Dim uitrReport As ColoradoUitr1Report
        Dim pageNumber As Integer
        '
        Dim companyIndex As Integer
        '
        InitializeReport(currentXml)
        '
        Try
            If OpenOutputFile() Then
                ' 
                WriteRecord(BuildTransmitterHeader())
                '
                For companyIndex = 0 To CompanyIds.GetUpperBound(0)
                    ' The caller's company is not reopened, so its passed XML is written as it
                    ' stands.
                    If CompanyIds(companyIndex) = companyId Then
                        companyXml = currentXml
                    Else
                        result = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.MagneticMedia, CompanyIds(companyIndex), "")
                        If result = RenbeTix.Support.cEnum.OpenCoResults.caOK Or result = RenbeTix.Support.cEnum.OpenCoResults.caExists Then
                            '
                            uitrReport = New ColoradoUitr1Report
                            uitrReport.SetDates(PeriodStart, PeriodEnd)
                            uitrReport.BuildUitrData()
                            '
                            companyXml = uitrReport.RpXML
                        Else
                            ' A company that neither opens nor already exists adds no records and
                            ' leaves companyXml holding the previous company's data.
                            Continue For
                        End If
                    End If
                    ' 
                    ReportLogger.AddItem("")
                    ReportLogger.AddItem(companyXml.SelectSingleNode("//Company/Name").InnerText)
                    '
                    TotalCompanies += 1
                    '
                    ReservedCounter = 0
                    For pageNumber = 1 To CInt(companyXml.SelectSingleNode("//WageList/LastPage").InnerText)
                        For Each employeeNode In companyXml.SelectNodes("//Page[@Number=" & pageNumber & "]/Employee")
                            WriteRecord(BuildEmployeeLine(companyXml, employeeNode))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next
                    ' ReservedCounter restarts for each company, but TotalEmployees keeps growing;
                    ' after the loop, one total record is built from the last assigned company
                    ' XML, and it is skipped when no company was assigned.
                    ReportLogger.AddItem("Total S Records (Employees): " & ReservedCounter)
                    '
                Next
                '
                ' Write company totals record 
                If companyXml IsNot Nothing Then WriteRecord(BuildTotalRecord(companyXml))
                '
            End If
        Finally
            '
            CloseFile(companyId, False)
        End Try
        '
    End Sub
    ''' <summary>
    ''' Starts from the shared transmitter record and blanks the nine characters at offset 5
    ''' (RecordOffset 2 plus 3) and the filler from 207 to 275.
    ''' </summary>
    Private Function BuildTransmitterHeader() As System.Text.StringBuilder
        '
        ' N.B.
        '   PIC XXXCODE
        '   PIC S9(9) COMP-3   EMPLOYER IDENTIFICATION NUMBER
        '   PIC S9(9) COMP-3   STATE ACCOUNT NUMBER-REGISTERATION NO.
        '   PIC S9(4) COMP     PERIOD-REPORTING
        '   PIC X(255)         UNUSED
        '
        Const RecordOffset As Integer = 2
        'I 10 F 4. EMPLOYER IDENTIFICATION NUMBER N 9. YES
        'I 19 F 4. STATE UC ACCOUNT NUMBER A 10. YES
        '
        Dim record As System.Text.StringBuilder
        '
        record = BuildTransmitterRecord()
        ' 
        record.Remove(RecordOffset + 3, 9)
        '
        record.Insert(RecordOffset + 3, New String(" ", 9))
        '
        '
        record.Remove(207, 69)
        'D 271 A 69 FILLER - SPACES
        record.Insert(207, New String(" ", 69))
        '  
        Return record
        '
    End Function
    ''' <summary>
    ''' Ranges not overwritten here, such as 0, 10–44, 142–145, 204–205 and 214–219, keep what
    ''' BuildEmployeeRecord wrote.
    ''' </summary>
    Private Function BuildEmployeeLine(ByVal companyXml As Xml.XmlDocument, ByVal employeeNode As Xml.XmlNode) As System.Text.StringBuilder
        ' 01  EE-IND.                  PIC X(01).  **
        ' ' 01  SOC-SEC-NO.              PIC X(09).  **
        ' 01  FILLER                    PIC X(04).
        ' 01  GROSSWAGES-DOOR           PIC ZZZZZZZZZZ.Z9 OCCURS 3 TIMES.
        ' 01  TAXABLE-DOOR             PIC ZZZZZZZZZZ.Z9 OCCURS 3 TIMES.
        ' 01  FILLER                    PIC X(92).
        ' 01  STATE-ACCT-NO            PIC X(15).  
        ' 01  FILLER                    PIC X(14).
        ' 01  TERMINATION-DATE         PIC 9(8).
        ' 01  FILLER                    PIC X(56).
        '
        Dim field As String = ""
        Dim record As System.Text.StringBuilder
        '
        record = BuildEmployeeRecord(companyXml, employeeNode)
        record.Remove(1, 9)
        field = employeeNode.SelectSingleNode("SSAN").InnerText().Replace("-", "").Trim()
        ' An empty or invalid SSN becomes "I" followed by eight spaces, which still fills the nine
        ' positions removed above.
        If field = "" Or Not IsValidSsn(field) Then
            field = "I" & New String(" ", 8)
        End If
        record.Insert(1, field)
        record.Remove(45, 18)
        record.Insert(45, New String(" ", 18))
        record.Remove(63, 14)
        ' 
        field = employeeNode.SelectSingleNode("UIWages").InnerText()
        ' Removing the decimal separator gives implied-cent digits; for example, "1234.56" becomes
        ' "00000000123456" in positions 63–76.
        field = field.Replace(DecimalSeparator, "").PadLeft(14, "0")
        ' 
        record.Insert(63, field)
        record.Remove(77, 65)
        record.Insert(77, New String(" ", 65))
        record.Remove(146, 15)
        ' Dots and dashes are stripped and the number is left-justified in positions 146–160; for
        ' example, "12.345-67" becomes "1234567" followed by eight spaces.
        field = companyXml.SelectSingleNode("//Company/StateAccountUI").InnerText()
        field = field.Replace(".", "")
        field = field.Replace("-", "")
        field = field.PadRight(15, " ")
        record.Insert(146, field)
        record.Remove(161, 43)
        record.Insert(161, New String(" ", 43))
        record.Remove(206, 8)
        record.Insert(206, New String(" ", 8))
        record.Remove(220, 56)
        record.Insert(220, New String(" ", 56))
        '
        Return record
        '
    End Function
    ''' <summary>
    ''' Keeps only the first character of the final record, puts the all-company employee count in
    ''' positions 1–10 padded left with PadChar, and blanks 11–275.
    ''' </summary>
    Private Function BuildTotalRecord(ByVal companyXml As Xml.XmlDocument) As System.Text.StringBuilder
        '
        ' Total number of employees reported
        '
        Dim record As System.Text.StringBuilder
        Dim field As String
        '
        record = BuildFinalRecord(companyXml)
        record.Remove(1, 10)
        ' 
        field = CStr(TotalEmployees).PadLeft(10, PadChar)
        record.Insert(1, field)
        record.Remove(11, 265)
        record.Insert(11, New String(" ", 265))
        '
        Return record
        '
    End Function
End Class
End Namespace
