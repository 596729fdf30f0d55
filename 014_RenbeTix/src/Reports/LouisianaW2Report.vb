' Builds fixed-width state unemployment wage files for Louisiana, Massachusetts, Maryland and
' Maine on top of MagneticMediaReport. Each Generate method initializes from the caller's report
' XML, opens the output file and walks CompanyIds. The calling company reuses the supplied XML;
' every other company is opened, and its state wage report is rebuilt to get XML. Per company it
' writes an employer record (Maryland adds XML entries instead), then one record per Employee node
' page by page, then the shared counters feed a final record. Record builders start from an
' inherited base record and overwrite fixed slices by removing and inserting text of equal width.
Option Explicit On
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports

#Region " State Files "

#Region " Louisiana UI Magnetic - W2REPORT "

Friend Class LouisianaW2Report
    Inherits MagneticMediaReport

    ''' <summary>
    ''' Shared prefix used both as this report's ReportCode and as the state label returned to
    ''' callers, so changing it changes both.
    ''' </summary>
    Private Shared StatePrefix As String = "LA UI "
    ''' <summary>
    ''' RecordLength 512 matches the builders below, whose last blank-fill always ends at position
    ''' 512 (for example 253 + 259, 359 + 153 and 2 + 510).
    ''' </summary>
    Friend Sub New()
        ReportCode = StatePrefix
        RecordLength = 512
    End Sub

    Friend Shared Function GetReportName() As String
        Return "W2REPORT"
    End Function
    Friend Shared Function GetStateLabel() As String
        Return StatePrefix
    End Function

    ''' <summary>
    ''' Writes the submitter record once, then for each company an employer record followed by its
    ''' employee records, and finally one closing record. TotalCompanies, TotalEmployees and
    ''' ReservedCounter are inherited counters updated along the way.
    ''' </summary>
    Friend Sub GenerateW2Report(ByVal CallingId As Integer, ByVal RpXML As System.Xml.XmlDocument)
        Dim I As Integer
        Dim State As cEnum.OpenCoResults
        Dim utX As XmlDocument = Nothing  'Temp Payroll XML Variable
        Call Me.InitializeReport(RpXML)

        Dim P As System.Xml.XmlNode
        Dim q As LaEs4WageTaxReport
        Dim nPNo As Integer
        Try
            ' When the output file cannot be opened, nothing is written, but the Finally block
            ' still calls CloseFile.
            If Me.OpenOutputFile Then
                Call Me.WriteRecord(BuildSubmitterRecord())
                For I = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(I) = CallingId Then
                        utX = RpXML
                        ' The calling company's own XML is reused. If it is not at index 0,
                        ' OpenCompany is called again for CallingId before its records are
                        ' written.
                        If I > 0 Then State = clsCMain.OpenCompany(cEnum.OpenCoCaller.MagneticMedia, CallingId, "")
                    Else
                        State = clsCMain.OpenCompany(cEnum.OpenCoCaller.MagneticMedia, CompanyIds(I), "")
                        ' Only a company that opened, or was already open, gets a rebuilt
                        ' Louisiana report. Any other result skips the company entirely, so it
                        ' adds no records and does not raise TotalCompanies.
                        If State = cEnum.OpenCoResults.AlreadyOpen Or State = cEnum.OpenCoResults.Opened Then
                            q = New LaEs4WageTaxReport()
                            q.SetDates(PeriodStart, PeriodEnd)
                            q.BuildReport()
                            utX = q.RpXML
                        Else
                            Continue For
                        End If
                    End If
                    'This Section Builds the SA (Company) String
                    ReportLogger.WriteLine("")
                    ReportLogger.WriteLine(utX.SelectSingleNode("//Company/Name").InnerText)
                    Call Me.WriteRecord(Me.BuildLaEmployerRecord(utX))
                    TotalCompanies += 1

                    ' ReservedCounter is reset per company so the log line after the page loop
                    ' reports only this company's employee count.
                    ReservedCounter = 0
                    ' Pages are numbered from 1 to LastPage, and LastPage is parsed as an Integer.
                    ' A LastPage of 0 writes no employee records, and a non-numeric value throws
                    ' out of the Try.
                    For nPNo = 1 To CType(utX.SelectSingleNode("//WageList/LastPage").InnerText, Integer)
                        For Each P In utX.SelectNodes("//Page[@Number=" & nPNo & "]/Employee")
                            'This Section Builds the SE (Employee) String
                            Call Me.WriteRecord(Me.BuildLaEmployeeRecord(utX, P))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next
                    ReportLogger.WriteLine("Total RS Records (Employees): " & ReservedCounter)
                Next
                ' The final record is built from utX as left by the last company processed in the
                ' loop.
                Call Me.WriteRecord(Me.BuildLaFinalRecord(utX))
            End If

        Finally
            CloseFile(CallingId, False)
        End Try
    End Sub

    ''' <summary>
    ''' Starts from the inherited RE company record and overwrites Louisiana fields from position
    ''' 220 onward. Every Remove is paired with an Insert of the same width, so the offsets of later
    ''' fields stay valid.
    ''' </summary>
    Private Function BuildLaEmployerRecord(ByVal XML As System.Xml.XmlDocument) As System.Text.StringBuilder
        Dim nSB As System.Text.StringBuilder = Me.BuildCompanyRecordRE(XML)

        nSB.Remove(220, 1)
        nSB.Insert(220, "B")
        nSB.Remove(221, 2)
        nSB.Insert(221, "22")
        ' The six removed characters become the report period end as month and year. A DateEnd in
        ' March, for example, yields "03" followed by the four-digit year.
        nSB.Remove(223, 6)

        Dim date1 As String = XML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
        date1 = Format(CDate(date1), "MMyyyy")
        nSB.Insert(223, date1)

        nSB.Remove(229, 2)
        nSB.Insert(229, "01")
        nSB.Remove(231, 3)
        nSB.Insert(231, New String(" "c, 3))  ' 3 Characters are reserved for Parish

        nSB.Remove(234, 12)
        ' The state UI account has its dashes stripped and is cut to at most 6 characters, then
        ' right-padded with spaces to fill the 12-character slot. For example, "12-3456-7" becomes
        ' "1234567", then "123456" plus six spaces.
        Dim AcctUI As String = clsCoState.GetAccountUI("LA").Replace("-", "")
        If AcctUI.Length > 6 Then AcctUI = AcctUI.Substring(0, 6)
        AcctUI = AcctUI.PadRight(12, " "c)
        nSB.Insert(234, AcctUI)

        nSB.Remove(246, 3)
        nSB.Insert(246, New String(" "c, 3))  ' Parish Num

        nSB.Remove(249, 1)
        nSB.Insert(249, "0")  ' 0 = No Charges or Credits
        nSB.Remove(250, 1)
        nSB.Insert(250, "0")  ' 0 = No Charges or Credits
        nSB.Remove(251, 1)
        nSB.Insert(251, "0")  ' 0 = No Charges or Credits

        ' One character is cleared here and filled with the company setting below. The setting
        ' defaults to "0", and a value longer than one character would shift every later field.
        nSB.Remove(252, 1)

        Dim UIElPu As String = AppState.Company.GetSetting("State Additional LA", "Electric UI Payment", "0")
        nSB.Insert(252, UIElPu)

        ' Blank-fills the tail: 253 + 259 = 512, so the record ends exactly at RecordLength.
        nSB.Remove(253, 259)
        nSB.Insert(253, New String(" "c, 259))

        Return nSB
    End Function
    ''' <summary>
    ''' Overwrites name, excess-wage and monthly fields of the inherited SSA employee record. Names
    ''' are uppercased, right-padded with spaces and cut to their slot widths of 20 for the last
    ''' name and 15 each for the first and middle names.
    ''' </summary>
    Private Function BuildLaEmployeeRecord(ByVal Xml As System.Xml.XmlDocument, ByVal Node As System.Xml.XmlNode) As System.Text.StringBuilder
        Dim nSB As System.Text.StringBuilder = BuildSsaRecord(Xml, Node)

        nSB.Remove(18, 20)
        Dim N As String = Node.SelectSingleNode("LastName").InnerText.ToUpper.PadRight(20, " "c)

        ' PadRight never shortens a string, so this cut is what keeps a long last name from
        ' overrunning the 20-character field.
        If N.Length > 20 Then N = N.Substring(0, 20)
        nSB.Insert(18, N)

        nSB.Remove(38, 15)
        N = Node.SelectSingleNode("FirstName").InnerText.ToUpper.PadRight(15, " "c)
        If N.Length > 15 Then N = N.Substring(0, 15)
        nSB.Insert(38, N)

        nSB.Remove(53, 15)
        N = Node.SelectSingleNode("MiddleName").InnerText.ToUpper.PadRight(15, " "c)
        If N.Length > 15 Then N = N.Substring(0, 15)
        nSB.Insert(53, N)

        nSB.Remove(192, 4)
        nSB.Insert(192, New String(" "c, 4))

        nSB.Remove(213, 84)
        nSB.Insert(213, New String(" "c, 84))

        nSB.Remove(297, 10)
        N = Node.SelectSingleNode("UIExcessWages").InnerText
        ' The decimal separator is removed so the amount becomes an implied-decimal digit string.
        ' For example, "1234.56" becomes "123456", which is then left-padded with PadChar to 10.
        N = N.Replace(DecimalSeparator, "").PadLeft(10, PadChar)
        nSB.Insert(297, N)

        nSB.Remove(307, 49)
        nSB.Insert(307, New String(" "c, 49))

        nSB.Remove(356, 3)
        ' Same company setting the employer record writes at position 252. CBool treats "0" as
        ' False, and then the three monthly flag positions stay blank.
        Dim ElPa As String = AppState.Company.GetSetting("State Additional LA", "Electric UI Payment", "0")
        ' Month1, Month2 and Month3 are inserted one after another at 356, 357 and 358, so each
        ' value is expected to be one character wide.
        If CBool(ElPa) Then
            N = Node.SelectSingleNode("Month1").InnerText
            nSB.Insert(356, N)
            N = Node.SelectSingleNode("Month2").InnerText
            nSB.Insert(357, N)
            N = Node.SelectSingleNode("Month3").InnerText
            nSB.Insert(358, N)
        Else
            nSB.Insert(356, New String(" "c, 3))
        End If

        ' 359 + 153 = 512, padding the employee record out to RecordLength.
        nSB.Remove(359, 153)
        nSB.Insert(359, New String(" "c, 153))

        Return nSB
    End Function
    ''' <summary>
    ''' Keeps only the first two characters of the inherited F record and blanks the remaining 510,
    ''' so the record totals 512 characters.
    ''' </summary>
    Private Function BuildLaFinalRecord(ByVal XML As System.Xml.XmlDocument) As System.Text.StringBuilder
        Dim nSB As System.Text.StringBuilder = BuildRecordF(XML)

        nSB.Remove(2, 510)
        nSB.Insert(2, New String(" "c, 510))

        Return nSB
    End Function


End Class

#End Region

#Region " Massachusetts Quarterly Wage Report - QTRWAGE.TXT "

Friend Class MassachusettsQuarterlyWages
    Inherits MagneticMediaReport

    Private Shared StatePrefix As String = "MA UI "
    Friend Sub New()
        ReportCode = StatePrefix
        ' RecordLength 275 matches the builders, whose closing blank-fills end at 275 (207 + 68,
        ' 189 + 86, 146 + 129, 26 + 249 and 40 + 235).
        RecordLength = 275
    End Sub

    Friend Shared Function GetQuarterlyFileName() As String
        Return "QTRWAGE.TXT"
    End Function
    Friend Shared Function GetStateLabel() As String
        Return StatePrefix
    End Function

    ''' <summary>
    ''' Same company loop as the Louisiana report, but each company's block ends with an employer
    ''' total record. That total record also adds the company's UI wages into ReservedTotalA, which
    ''' the final record writes.
    ''' </summary>
    Friend Sub GenerateQuarterlyReport(ByVal CallingId As Integer, ByVal RpXML As System.Xml.XmlDocument)
        Dim I As Integer
        Dim State As cEnum.OpenCoResults
        Dim utX As XmlDocument = Nothing  'Temp Payroll XML Variable
        Call Me.InitializeReport(RpXML)

        Dim P As System.Xml.XmlNode
        Dim q As MaWageReport
        Dim nPNo As Integer
        Try
            If Me.OpenOutputFile Then
                Call Me.WriteRecord(BuildMaTransmitterRecord())
                For I = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(I) = CallingId Then
                        utX = RpXML
                    Else
                        State = clsCMain.OpenCompany(cEnum.OpenCoCaller.MagneticMedia, CompanyIds(I), "")
                        ' Companies that fail to open are skipped, so they add nothing to
                        ' TotalCompanies, TotalEmployees or ReservedTotalA.
                        If State = cEnum.OpenCoResults.AlreadyOpen Or State = cEnum.OpenCoResults.Opened Then
                            q = New MaWageReport()
                            q.SetDates(PeriodStart, PeriodEnd)
                            q.BuildWageXml()
                            utX = q.RpXML
                        Else
                            Continue For
                        End If
                    End If
                    'This Section Builds the SA (Company) String
                    ReportLogger.WriteLine("")
                    ReportLogger.WriteLine(utX.SelectSingleNode("//Company/Name").InnerText)
                    Call Me.WriteRecord(Me.BuildMaEmployerRecord(utX))
                    TotalCompanies += 1

                    ReservedCounter = 0
                    For nPNo = 1 To CType(utX.SelectSingleNode("//WageList/LastPage").InnerText, Integer)
                        For Each P In utX.SelectNodes("//Page[@Number=" & nPNo & "]/Employee")
                            'This Section Builds the SE (Employee) String
                            Call Me.WriteRecord(Me.BuildMaEmployeeRecord(utX, P))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next
                    ' Must run after the page loop and before the final record, because it is what
                    ' adds this company's wage total into ReservedTotalA.
                    Call Me.WriteRecord(Me.BuildMaEmployerTotalRecord(utX))
                    ReportLogger.WriteLine("Total S Records (Employees): " & ReservedCounter)
                Next
                Call Me.WriteRecord(Me.BuildMaFinalRecord(utX))
            End If

        Finally
            CloseFile(CallingId, False)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the inherited transmitter record and blanks positions 207 through 274.
    ''' </summary>
    Private Function BuildMaTransmitterRecord() As System.Text.StringBuilder
        Dim nSB As System.Text.StringBuilder = BuildTransmitterRecord()

        nSB.Remove(207, 68)
        nSB.Insert(207, New String(" "c, 68))

        Return nSB
    End Function
    Private Function BuildMaEmployerRecord(ByVal XML As System.Xml.XmlDocument) As System.Text.StringBuilder
        Dim nSB As System.Text.StringBuilder = BuildCompanyRecord(XML)

        nSB.Remove(14, 2)
        nSB.Insert(14, New String(" "c, 2))

        nSB.Remove(16, 1)
        Dim Tr As String
        ' The amended-filing flag is written as "Y" when GetMaAmendedFiling converts to True, and
        ' "N" otherwise.
        If CBool(cMM_XX_Transmitter.GetMaAmendedFiling()) Then
            Tr = "Y"
        Else
            Tr = "N"
        End If
        nSB.Insert(16, Tr)  ' "Y" or "N"

        nSB.Remove(17, 6)
        nSB.Insert(17, New String(" "c, 6))

        nSB.Remove(158, 8)
        nSB.Insert(158, New String(" "c, 8))  ' State Employee ID

        nSB.Remove(172, 15)
        nSB.Insert(172, New String(" "c, 15))  ' State Account Number

        nSB.Remove(189, 86)
        nSB.Insert(189, New String(" "c, 86))

        Return nSB
    End Function
    ''' <summary>
    ''' Overwrites the period, wages, weeks and hire/termination fields of the inherited employee
    ''' record.
    ''' </summary>
    Private Function BuildMaEmployeeRecord(ByVal Xml As System.Xml.XmlDocument, ByVal Node As System.Xml.XmlNode) As System.Text.StringBuilder
        Dim nSB As System.Text.StringBuilder = BuildEmployeeRecord(Xml, Node)

        nSB.Remove(45, 4)
        ' Builds a four-character MMyy value: the end month left-padded to two characters with
        ' PadChar, followed by the two-digit year.
        Dim N As String = CDate(Xml.SelectSingleNode("//ReportPeriod/DateEnd").InnerText).Month.ToString.PadLeft(2, PadChar)
        N &= Format(CDate(Xml.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), "yy")
        nSB.Insert(45, N)

        nSB.Remove(49, 14)
        N = Node.SelectSingleNode("UIWages").InnerText
        N = N.Replace(DecimalSeparator, "").PadLeft(14, "0"c)
        nSB.Insert(49, N)

        nSB.Remove(129, 2)
        ' Weeks is trimmed and left-padded to two characters, then cut to its first two. So "5"
        ' becomes PadChar followed by "5", and "123" becomes "12".
        N = Node.SelectSingleNode("Weeks").InnerText.Trim.PadLeft(2, PadChar)
        nSB.Insert(129, N.Substring(0, 2))

        nSB.Remove(134, 4)
        ' A DateHired equal to 1/1/1753 is written as four spaces instead of a month/year. The
        ' same rule applies to DateTerminated below.
        If CDate(Node.SelectSingleNode("DateHired").InnerText) = #1/1/1753# Then
            N = "    "
        Else
            N = Format(CDate(Node.SelectSingleNode("DateHired").InnerText), "MMyy")
        End If
        nSB.Insert(134, N)

        nSB.Remove(138, 4)
        If CDate(Node.SelectSingleNode("DateTerminated").InnerText) = #1/1/1753# Then
            N = "    "
        Else
            N = Format(CDate(Node.SelectSingleNode("DateTerminated").InnerText), "MMyy")
        End If
        nSB.Insert(138, N)

        nSB.Remove(146, 129)
        nSB.Insert(146, New String(" "c, 129))

        Return nSB
    End Function
    ''' <summary>
    ''' Writes the company's employee count (7 wide) and UI wage total (14 wide) over the inherited
    ''' total record.
    ''' </summary>
    Private Function BuildMaEmployerTotalRecord(ByVal XML As System.Xml.XmlDocument) As System.Text.StringBuilder
        Dim nSB As System.Text.StringBuilder = BuildTotalRecord(XML)

        nSB.Remove(1, 7)
        Dim N As String = XML.SelectSingleNode("//WageList/Employees").InnerText
        N = N.PadLeft(7, PadChar)
        nSB.Insert(1, N)

        nSB.Remove(12, 14)
        N = XML.SelectSingleNode("//WageList/UIWages").InnerText
        N = N.Replace(DecimalSeparator, "").PadLeft(14, PadChar)
        nSB.Insert(12, N)
        ' Adds the padded, separator-free wage string as a Long. A total of "1234.56" therefore
        ' adds 123456 to the running ReservedTotalA.
        ReservedTotalA += CLng(N)

        nSB.Remove(26, 249)
        nSB.Insert(26, New String(" "c, 249))

        Return nSB
    End Function
    ''' <summary>
    ''' Fills the final record with the file-wide counts of employees and companies, the literal
    ''' "UTAX", and ReservedTotalA padded to 15, then blanks the rest.
    ''' </summary>
    Private Function BuildMaFinalRecord(ByVal XML As System.Xml.XmlDocument) As System.Text.StringBuilder
        Dim nSB As System.Text.StringBuilder = BuildFinalRecord(XML)

        nSB.Remove(1, 10)
        Dim N As String = CStr(TotalEmployees).PadLeft(10, PadChar)
        nSB.Insert(1, N)

        nSB.Remove(11, 10)
        N = CStr(TotalCompanies).PadLeft(10, PadChar)
        nSB.Insert(11, N)

        nSB.Remove(21, 4)
        nSB.Insert(21, "UTAX")

        nSB.Remove(25, 15)
        N = CStr(ReservedTotalA).PadLeft(15, PadChar)
        nSB.Insert(25, N)

        nSB.Remove(40, 235)
        nSB.Insert(40, New String(" "c, 235))

        Return nSB
    End Function


End Class

#End Region

#Region " Maryland Unemployment Wages - UIWages.txt "

''' <summary>
''' Writes only employee records to the UI wages file. The company name and UI account of each
''' processed company are collected as XML elements instead.
''' </summary>
Friend Class MarylandUiWages
    Inherits MagneticMediaReport

    Private Shared StatePrefix As String = "MD UI "

    Friend Sub New()
        ReportCode = StatePrefix
        RecordLength = 275
    End Sub
    Friend Shared Function GetUiWagesFileName() As String
        Return "UIWages.txt"
    End Function
    Friend Shared Function GetStateLabel() As String
        Return StatePrefix
    End Function

    ''' <summary>
    ''' Builds a TransmittalCompanies element with one Company child per processed company, each
    ''' holding Name and Account. The element is appended to RpXML's root only after every company
    ''' has been handled.
    ''' </summary>
    Friend Sub GenerateTransmittalXml(ByVal CallingId As Integer, ByVal RpXML As System.Xml.XmlDocument)
        Dim I As Integer
        Dim State As cEnum.OpenCoResults
        Dim utX As XmlDocument = Nothing  'Temp Payroll XML Variable

        Dim nCoEl As XmlElement = Nothing  'Record Element
        Dim nCoNd As XmlNode
        Dim nSubEl As XmlElement = Nothing  'SubElement
        Dim nXTCoEl As XmlElement = Nothing  'Completed record elements

        Call Me.InitializeReport(RpXML)

        Dim q As MarylandOuiReport
        Dim nPNo As Integer
        Try
            ' When the output file fails to open, neither records nor the TransmittalCompanies
            ' element are produced.
            If Me.OpenOutputFile Then

                'Write XML Transmittal Companies Section
                nXTCoEl = RpXML.CreateElement("TransmittalCompanies")

                For I = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(I) = CallingId Then  'Add Current Client to string stream
                        utX = RpXML
                    Else
                        State = clsCMain.OpenCompany(cEnum.OpenCoCaller.MagneticMedia, CompanyIds(I), "")
                        If State = cEnum.OpenCoResults.AlreadyOpen Or State = cEnum.OpenCoResults.Opened Then
                            q = New MarylandOuiReport()
                            q.SetDates(PeriodStart, PeriodEnd)
                            q.BuildReportData()
                            utX = q.RpXML
                        Else
                            ' A company that cannot be opened gets no Company element and no
                            ' employee records.
                            Continue For
                        End If
                    End If
                    'Write Transmittal Company Entry to XML
                    nCoEl = RpXML.CreateElement("Company")

                    nSubEl = RpXML.CreateElement("Name")
                    nSubEl.InnerText = utX.SelectSingleNode("//Company/Name").InnerText
                    nCoEl.AppendChild(nSubEl)

                    nSubEl = RpXML.CreateElement("Account")
                    nSubEl.InnerText = utX.SelectSingleNode("//Company/StateAccountUI").InnerText
                    nCoEl.AppendChild(nSubEl)

                    nXTCoEl.AppendChild(nCoEl)

                    ReservedCounter = 0
                    For nPNo = 1 To CType(utX.SelectSingleNode("//WageList/LastPage").InnerText, Integer)
                        For Each nCoNd In utX.SelectNodes("//Page[@Number=" & nPNo & "]/Employee")
                            'This Section Builds the SD (Employee) String

                            Call Me.WriteRecord(Me.BuildMdEmployeeRecord(utX, nCoNd))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next
                    ReportLogger.WriteLine("Total S Records (Employees): " & ReservedCounter)
                Next
                ' The element is attached after the loop, so each company's nodes are created with
                ' RpXML even when utX comes from another company's report.
                RpXML.DocumentElement.AppendChild(nXTCoEl)
            End If
        Finally
            CloseFile(CallingId, False)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks the tax-year position and a three-character slot at 211, and writes UI wages as a
    ''' 14-character implied-decimal string at 63.
    ''' </summary>
    Private Function BuildMdEmployeeRecord(ByVal Xml As System.Xml.XmlDocument, ByVal Node As System.Xml.XmlNode) As System.Text.StringBuilder
        Dim nSB As System.Text.StringBuilder = BuildEmployeeRecord(Xml, Node)

        nSB.Remove(42, 1)
        nSB.Insert(42, " ") ' TaxYear

        nSB.Remove(63, 14)
        Dim N As String = Node.SelectSingleNode("UIWages").InnerText
        nSB.Insert(63, N.Replace(DecimalSeparator, "").PadLeft(14, PadChar))

        nSB.Remove(211, 3)
        nSB.Insert(211, New String(" "c, 3))
        Return nSB

    End Function

End Class

#End Region

#Region " Maine Unemployment - UIWAGES.TXT "

''' <summary>
''' Maine file layout: transmitter and file header first, then per company an employer record,
''' employee records, a total record and optional Schedule 1 records, then a final record.
''' </summary>
Friend Class MaineUiWages
    Inherits MagneticMediaReport

    Private Shared StatePrefix As String = "ME UI "

    Friend Sub New()
        ReportCode = StatePrefix
        RecordLength = 275
    End Sub
    Friend Shared Function GetUiWagesExportName() As String
        Return "UIWAGES.TXT"
    End Function
    Friend Shared Function GetStateLabel() As String
        Return StatePrefix
    End Function

    Friend Sub GenerateUiWagesReport(ByVal CallingId As Integer, ByVal RpXML As System.Xml.XmlDocument)
        Dim I As Integer
        Dim State As cEnum.OpenCoResults
        Dim utX As XmlDocument = Nothing  'Temp Payroll XML Variable

        Call Me.InitializeReport(RpXML)

        Dim P As System.Xml.XmlNode
        Dim q As MaineForm941C1Report
        Dim nPNo As Integer
        Try
            If Me.OpenOutputFile Then
                ' Both header records come before any company block and are written only once per
                ' file.
                Call Me.WriteRecord(BuildTransmitterRecord())
                Call Me.WriteRecord(BuildFileHeaderRecordB())

                For I = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(I) = CallingId Then  'Add Current Client to string stream
                        utX = RpXML
                    Else
                        State = clsCMain.OpenCompany(cEnum.OpenCoCaller.MagneticMedia, CompanyIds(I), "")
                        If State = cEnum.OpenCoResults.AlreadyOpen Or State = cEnum.OpenCoResults.Opened Then
                            q = New MaineForm941C1Report()
                            q.SetDates(PeriodStart, PeriodEnd)
                            q.BuildReportData()
                            utX = q.RpXML
                        Else
                            Continue For
                        End If
                    End If
                    'This Section Builds the SA (Company) String
                    ReportLogger.WriteLine("")
                    ReportLogger.WriteLine(utX.SelectSingleNode("//Company/Name").InnerText)
                    Call Me.WriteRecord(Me.BuildMeEmployerRecord(utX))
                    TotalCompanies += 1

                    ReservedCounter = 0
                    ' Employee pages are read starting at page 3, so Employee nodes on pages 1 and
                    ' 2 are not written. A LastPage below 3 writes none for that company.
                    For nPNo = 3 To CType(utX.SelectSingleNode("//WageList/LastPage").InnerText, Integer)
                        For Each P In utX.SelectNodes("//Page[@Number=" & nPNo & "]/Employee")
                            'This Section Builds the SE (Employee) String
                            Call Me.WriteRecord(Me.BuildMeEmployeeRecord(utX, P))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next
                    Call Me.WriteRecord(Me.BuildMeEmployerTotalRecord(utX))
                    ReportLogger.WriteLine("Total S Records (Employees): " & ReservedCounter)

                    ' Schedule 1 records follow the company's total record only when
                    ' IncludeSchedule1 converts to True.
                    If CBool(utX.SelectSingleNode("//IncludeSchedule1").InnerText) Then
                        Call Me.WriteSchedule1Records(utX)
                    End If
                Next

                ' Uses utX from the last processed company, and the totals gathered across all
                ' companies.
                Call Me.WriteRecord(Me.BuildMeFinalRecord(utX))
            End If
        Finally
            CloseFile(CallingId, False)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the preparer FEIN (dashes removed, left-padded to 9), the preparer license
    ''' (space-padded to 7), the income tax employee count and the withholding account to the
    ''' inherited company record.
    ''' </summary>
    Private Function BuildMeEmployerRecord(ByVal XML As System.Xml.XmlDocument) As System.Text.StringBuilder
        Dim nSB As System.Text.StringBuilder = BuildCompanyRecord(XML)

        nSB.Remove(208, 9)
        Dim FEIN As String = XML.SelectSingleNode("//Preparer/FEIN").InnerText.Trim.Replace("-", "")
        nSB.Insert(208, FEIN.PadLeft(9, PadChar))

        nSB.Remove(217, 7)
        Dim PrepLic As String = XML.SelectSingleNode("//Preparer/License").InnerText.Trim  'Remove Spaces and pad
        nSB.Insert(217, PrepLic.PadLeft(7, " "c))

        nSB.Remove(224, 4)
        Dim ItTx As String = XML.SelectSingleNode("//IncomeTax/Employees").InnerText
        ItTx = ItTx.PadLeft(4, PadChar)
        nSB.Insert(224, ItTx)

        nSB.Remove(257, 11)
        Dim ItTx2 As String = XML.SelectSingleNode("//Company/StateAccountWH").InnerText
        ItTx2 = ItTx2.PadRight(11, " "c)
        nSB.Insert(257, ItTx2)


        Return nSB
    End Function
    ''' <summary>
    ''' Writes the period as the two-digit month followed by the four-digit year in six characters,
    ''' then the wage and withholding amounts as 14-wide implied-decimal strings.
    ''' </summary>
    Private Function BuildMeEmployeeRecord(ByVal Xml As System.Xml.XmlDocument, ByVal Node As System.Xml.XmlNode) As System.Text.StringBuilder
        Dim nSB As System.Text.StringBuilder = BuildEmployeeRecord(Xml, Node)

        nSB.Remove(45, 6)
        Dim N As String
        Dim dte As Date = CDate(Xml.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
        N = dte.Month.ToString.PadLeft(2, PadChar)
        nSB.Insert(45, N & dte.Year.ToString)

        nSB.Remove(63, 14)
        N = Node.SelectSingleNode("UIWages").InnerText
        N = N.Replace(DecimalSeparator, "").PadLeft(14, "0"c)
        nSB.Insert(63, N)

        nSB.Remove(77, 14)
        N = Node.SelectSingleNode("UIExcessWages").InnerText
        N = N.Replace(DecimalSeparator, "").PadLeft(14, "0"c)
        nSB.Insert(77, N)

        nSB.Remove(91, 14)
        N = Node.SelectSingleNode("UITaxableWages").InnerText
        N = N.Replace(DecimalSeparator, "").PadLeft(14, "0"c)
        nSB.Insert(91, N)

        ' This 14-character amount slot is filled entirely with PadChar rather than read from the
        ' employee node.
        nSB.Remove(176, 14)
        nSB.Insert(176, New String(PadChar, 14))

        nSB.Remove(190, 14)
        N = Node.SelectSingleNode("WHAmount").InnerText
        N = N.Replace(DecimalSeparator, "").PadLeft(14, "0"c)
        nSB.Insert(190, N)

        nSB.Remove(204, 1)
        ' Seasonal employees get "S" and everyone else gets "N".
        If CBool(Node.SelectSingleNode("Seasonal").InnerText) Then
            N = "S"
        Else
            N = "N"
        End If
        nSB.Insert(204, N)

        nSB.Remove(211, 1)
        ' Each month value replaces exactly one removed character at 211, 212 and 213, so it is
        ' expected to be one character wide.
        nSB.Insert(211, Node.SelectSingleNode("Month1").InnerText)

        nSB.Remove(212, 1)
        nSB.Insert(212, Node.SelectSingleNode("Month2").InnerText)

        nSB.Remove(213, 1)
        nSB.Insert(213, Node.SelectSingleNode("Month3").InnerText)

        nSB.Remove(214, 11)
        Dim ItTx2 As String = Xml.SelectSingleNode("//Company/StateAccountWH").InnerText
        ItTx2 = ItTx2.PadRight(11, " "c)
        nSB.Insert(214, ItTx2)

        nSB.Remove(225, 1)
        Dim N2 As String
        ' Sex maps "F" to "1" and "M" to "0". Any other value, including an empty one, becomes a
        ' single space.
        Select Case Node.SelectSingleNode("Sex").InnerText
            Case "F"
                N2 = "1"
            Case "M"
                N2 = "0"
            Case Else
                N2 = " "
        End Select
        nSB.Insert(225, N2)

        nSB.Remove(226, 8)
        nSB.Insert(226, New String(PadChar, 8))

        nSB.Remove(234, 8)
        nSB.Insert(234, New String(PadChar, 8))

        Return nSB
    End Function

    ''' <summary>
    ''' Fills the company total record from the UIData, IncomeTax, EmployeeCount and TotalAmountDue
    ''' nodes. Amounts have the decimal separator removed and are left-padded with PadChar to each
    ''' slot's width.
    ''' </summary>
    Private Function BuildMeEmployerTotalRecord(ByVal XML As System.Xml.XmlDocument) As System.Text.StringBuilder
        Dim nSB As System.Text.StringBuilder = BuildTotalRecord(XML)

        nSB.Remove(1, 7)
        Dim N As String = XML.SelectSingleNode("//WageList/Employees").InnerText
        N = N.PadLeft(7, PadChar)
        nSB.Insert(1, N)

        nSB.Remove(12, 10)
        N = XML.SelectSingleNode("//Company/StateAccountUI").InnerText
        N = N.PadRight(10, " "c)
        nSB.Insert(12, N)

        nSB.Remove(26, 14)
        N = XML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
        N = N.Replace(DecimalSeparator, "").PadLeft(14, PadChar)
        nSB.Insert(26, N)
        ' Only the subject-wage total is added into ReservedTotalA, which the final record writes
        ' at position 40.
        ReservedTotalA += CLng(N)

        nSB.Remove(40, 14)
        N = XML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
        nSB.Insert(40, N.Replace(DecimalSeparator, "").PadLeft(14, PadChar))

        nSB.Remove(54, 14)
        N = XML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
        N = N.Replace(DecimalSeparator, "").PadLeft(14, PadChar)
        nSB.Insert(54, N)

        nSB.Remove(87, 13)
        N = XML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
        N = N.Replace(DecimalSeparator, "").PadLeft(13, PadChar)
        nSB.Insert(87, N)

        nSB.Remove(100, 11)
        N = XML.SelectSingleNode("//UIData/UI_CSSFTaxDue").InnerText
        N = N.Replace(DecimalSeparator, "").PadLeft(11, PadChar)
        nSB.Insert(100, N)

        nSB.Remove(111, 11)
        N = XML.SelectSingleNode("//IncomeTax/IncomeTaxDeposits").InnerText
        N = N.Replace(DecimalSeparator, "").PadLeft(11, PadChar)
        nSB.Insert(111, N)

        nSB.Remove(122, 11)
        N = XML.SelectSingleNode("//IncomeTax/IncomeTaxDue").InnerText
        N = N.Replace(DecimalSeparator, "").PadLeft(11, PadChar)
        nSB.Insert(122, N)

        nSB.Remove(144, 4)
        ' The rates have their separator removed but are not padded, so they fill their
        ' four-character slots only when that leaves four characters.
        N = XML.SelectSingleNode("//UIData/UI_Rate").InnerText
        nSB.Insert(144, N.Replace(DecimalSeparator, ""))

        nSB.Remove(148, 4)
        N = XML.SelectSingleNode("//UIData/UI_CSSFRate").InnerText
        nSB.Insert(148, N.Replace(DecimalSeparator, ""))

        nSB.Remove(152, 22)
        nSB.Insert(152, New String(" "c, 22))  ' Blank

        nSB.Remove(174, 11)
        N = XML.SelectSingleNode("//TotalAmountDue").InnerText
        N = N.Replace(DecimalSeparator, "").PadLeft(11, PadChar)
        nSB.Insert(174, N)

        nSB.Remove(212, 14)
        N = XML.SelectSingleNode("//IncomeTax/IncomeTaxWithheld").InnerText
        N = N.Replace(DecimalSeparator, "").PadLeft(14, PadChar)
        nSB.Insert(212, N)

        nSB.Remove(247, 7)
        N = XML.SelectSingleNode("//EmployeeCount/Month1Female").InnerText
        nSB.Insert(247, N.PadLeft(7, PadChar))

        nSB.Remove(254, 7)
        N = XML.SelectSingleNode("//EmployeeCount/Month2Female").InnerText
        nSB.Insert(254, N.PadLeft(7, PadChar))

        nSB.Remove(261, 7)
        N = XML.SelectSingleNode("//EmployeeCount/Month3Female").InnerText
        nSB.Insert(261, N.PadLeft(7, PadChar))

        Return nSB
    End Function

    ''' <summary>
    ''' Writes one "R" record per Item under every List node. Each record carries the item's date as
    ''' MMddyyyy and its withholding and deposit amounts, each 9 characters with the separator
    ''' removed.
    ''' </summary>
    Private Sub WriteSchedule1Records(ByVal Xml As System.Xml.XmlDocument)

        Dim nSB As System.Text.StringBuilder
        Dim Node, ListNode As System.Xml.XmlNode
        Dim ListItemText As String
        '<Schedule1>
        For Each ListNode In Xml.SelectNodes("//List")
            For Each Node In ListNode.SelectNodes("Item")
                ' Each record starts as a buffer of spaces, and the fields are inserted in front
                ' of that space content at positions 0, 1, 9 and 18.
                nSB = New System.Text.StringBuilder(New String(" "c, 275))
                nSB.Insert(0, "R")
                ListItemText = Format(CDate(Node.SelectSingleNode("Date").InnerText), "MMddyyyy")
                nSB.Insert(1, ListItemText)
                ListItemText = Node.SelectSingleNode("Withholding").InnerText
                ListItemText = ListItemText.Replace(DecimalSeparator, "").PadLeft(9, PadChar)
                nSB.Insert(9, ListItemText)
                ListItemText = Node.SelectSingleNode("Deposit").InnerText
                ListItemText = ListItemText.Replace(DecimalSeparator, "").PadLeft(9, PadChar)
                nSB.Insert(18, ListItemText)
                nSB.Insert(27, New String(" "c, 248))
                nSB.Insert(275, " ")  ' Trailing Space
                Call Me.WriteRecord(nSB)
            Next
            'List
        Next
        'Schedule1

    End Sub
    ''' <summary>
    ''' Sets the file-wide employee and company counts, each 10 wide, and ReservedTotalA padded to
    ''' 15 at position 40 over the inherited final record.
    ''' </summary>
    Private Function BuildMeFinalRecord(ByVal XML As System.Xml.XmlDocument) As System.Text.StringBuilder
        Dim nSB As System.Text.StringBuilder = BuildFinalRecord(XML)
        nSB.Remove(1, 10)
        Dim N As String = CStr(TotalEmployees).PadLeft(10, PadChar)
        nSB.Insert(1, N)

        nSB.Remove(11, 10)
        N = CStr(TotalCompanies).PadLeft(10, PadChar)
        nSB.Insert(11, N)

        nSB.Remove(40, 15)
        N = CStr(ReservedTotalA).PadLeft(15, PadChar)
        nSB.Insert(40, N)

        Return nSB

    End Function


End Class

#End Region

#End Region

End Namespace
