' Writes fixed-width unemployment-insurance wage files for three layouts, each a subclass of
' MagneticMediaReport that sets its record length and report code in its constructor. Every
' WriteReport calls InitializeReport, opens the output file and walks CompanyIds. For the current
' company it uses the XML the caller passed in; for any other company it may build that XML
' itself. It then reads employees page by page from the WageList, formats records and hands them
' to the inherited WriteRecord, closing the file in a Finally block. Counters such as
' TotalCompanies, TotalEmployees, ReservedCounter and ReservedTotalA/C are inherited state that
' persists across companies and feeds the later summary records.
Imports RenbeTix

Namespace Reports
    ''' <summary>
    ''' Packs up to 14 employees into each record, which is written without a newline, and the
    ''' output is zipped once written.
    ''' </summary>
    Friend Class HiWageFile
        Inherits MagneticMediaReport

        Private Shared strPrefix As String = "HI UI "

        Friend Sub New()

            Me.ReportCode = strPrefix
            ' 739 columns = 46 header columns + 14 employee slots of 48 columns (ending at 718) +
            ' a 15-column wage total (ending at 733) + a 6-column date.
            Me.RecordLength = 739
            Me.WriteWithoutNewLine = True
            Me.ZipAfterWrite = True
        End Sub

        ''' <summary>
        ''' Builds the output name from a 10-character identifier, an underscore, the period's year,
        ''' "_Q", the quarter and the ".qwrs" extension.
        ''' </summary>
        Friend Shared Function BuildFileName(ByVal dtPeriod As Date) As String
            Dim strFilename As String
            ' The setting defaults to 1 when absent, so the company's state account is used unless
            ' the registry says otherwise.
            If CInt(AppState.RegistrySettings.GetSetting("State Mag Media", "Include Company Option", 1)) = 1 Then
                strFilename = clsCoState.GetAccountUI("HI").Replace("-", "")
            Else
                strFilename = cMM_XX_Transmitter.GetHiSvNumber()
            End If
            ' For example, "12-3456789012" loses its hyphen and becomes "1234567890".
            If strFilename.Length > 10 Then
                strFilename = strFilename.Substring(0, 10)
            End If
            ' Because + binds tighter than &, the quarter and 1 are added before concatenation, so
            ' a Quarter result of 2 produces "_Q3".
            strFilename &= "_" & dtPeriod.Year & "_Q" & Support.cGen.Quarter(dtPeriod) + 1 & ".qwrs"
            Return strFilename
        End Function

        Friend Shared Function GetPrefix() As String
            Return strPrefix
        End Function

        ''' <summary>
        ''' objCompanyXml must already hold the current company's report data, because
        ''' InitializeReport reads it before any file is opened.
        ''' </summary>
        Friend Sub WriteReport(ByVal intCompanyId As Integer, ByVal objCompanyXml As System.Xml.XmlDocument)

            Dim rsp As Support.cEnum.OpenCoResults
            Dim x As Integer
            Dim objXmlDoc As System.Xml.XmlDocument = Nothing

            Me.InitializeReport(objCompanyXml)
            Try
                If Me.OpenOutputFile() Then
                    For x = 0 To CompanyIds.GetUpperBound(0)
                        If CompanyIds(x) = intCompanyId Then
                            objXmlDoc = objCompanyXml
                        Else
                            ' Another company's data is built here only when OpenCompany returns
                            ' Canceled or UserAbort; any other result skips that company.
                            rsp = clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.SWT, CompanyIds(x), "")
                            If rsp = Support.cEnum.OpenCoResults.Canceled Or rsp = Support.cEnum.OpenCoResults.UserAbort Then
                                Dim objCoData As New HiUcB6Report
                                objCoData.SetDates(PeriodStart, PeriodEnd)
                                Call objCoData.BuildHiXml()
                                objXmlDoc = objCoData.RpXML
                            Else
                                ' A skipped company is neither logged nor counted in
                                ' TotalCompanies.
                                Continue For
                            End If
                        End If

                        ReportLogger.AddItem("")
                        ' SelectSingleNode returns Nothing for a missing node, so a document
                        ' without a company name throws here; the Finally block still closes the
                        ' file.
                        ReportLogger.AddItem(objXmlDoc.SelectSingleNode("//Company/Name").InnerText)
                        TotalCompanies += 1

                        Dim strData As String
                        ' Check for valid Account Number.
                        strData = objXmlDoc.SelectSingleNode("//Company/StateAccountUI").InnerText.Trim
                        ' A missing account is only logged, and the company's records are still
                        ' written with a blank account field.
                        If strData = "" Then
                            ReportLogger.AddItem("  Error:  UI Account number is missing or invalid.")
                        End If

                        ' ReservedCounter is reset for each company so that the logged count
                        ' covers only that company's employees, while TotalEmployees keeps
                        ' running.
                        ReservedCounter = 0
                        WriteEmployeeRecords(objXmlDoc)
                        ReportLogger.AddItem("Total S Records (Employees): " & ReservedCounter)
                    Next
                End If

            Finally
                ' CloseFile runs even when a lookup throws, so the output file is closed on every
                ' path.
                Call CloseFile(intCompanyId, False)
            End Try
        End Sub

        ''' <summary>
        ''' Fills a header record slot by slot and writes it whenever a 15th employee arrives, then
        ''' writes the last, possibly partial, record after the loop.
        ''' </summary>
        Private Sub WriteEmployeeRecords(ByVal xmlDoc As System.Xml.XmlDocument)
            Dim counter As Integer = 0
            Dim totalUIWages As Decimal = 0
            Dim temp, strData As String
            Dim objEmployeeNode As System.Xml.XmlNode
            Dim sbFile As System.Text.StringBuilder = Me.BuildHeaderRecord(xmlDoc)
            ' Pages are numbered from 1 to LastPage, and each page's employees are selected by the
            ' Page element's Number attribute.
            For i As Integer = 1 To CInt(xmlDoc.SelectSingleNode("//WageList/LastPage").InnerText)
                For Each objEmployeeNode In xmlDoc.SelectNodes("//Page[@Number=" & i & "]/Employee")
                    ' The full record is flushed only when another employee is waiting, so exactly
                    ' 14 employees produce one record and 15 produce two.
                    If counter = 14 Then
                        ' StringBuilder.Insert adds text rather than overwriting it, so fields
                        ' reach the right columns only because they are inserted in ascending
                        ' column order over a buffer of spaces.
                        sbFile.Insert(718, totalUIWages.ToString.PadLeft(15, PadChar))
                        strData = Format(Now(), "MMddyy")
                        sbFile.Insert(733, strData)
                        Call Me.WriteRecord(sbFile)
                        sbFile = Me.BuildHeaderRecord(xmlDoc)
                        counter = 0 : totalUIWages = 0
                    End If

                    temp = objEmployeeNode.SelectSingleNode("LastName").InnerText.Trim
                    strData = objEmployeeNode.SelectSingleNode("FirstName").InnerText.Trim
                    If strData.Length > 0 Then temp &= ", " & strData
                    strData = objEmployeeNode.SelectSingleNode("MiddleName").InnerText.Trim
                    If strData.Length > 0 Then temp &= " " & strData.Substring(0, 1)

                    strData = objEmployeeNode.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
                    ' An invalid SSN is logged with the formatted name and replaced by nine zeros,
                    ' so the slot keeps its width.
                    If strData = "" Or Not Me.IsValidSsn(strData) Then
                        ReportLogger.AddItem("  Error: " & temp & " SSAN is missing or invalid.")
                        strData = "000000000"
                    End If
                    ' Slot offsets step by 48 columns; for counter 2 the SSN goes to column 142,
                    ' the name to 151 and the wages to 177.
                    sbFile.Insert(46 + counter * 48, strData)

                    strData = temp
                    ' The name is cut to 26 characters but not padded, because the spaces already
                    ' in the buffer fill the gap before the wage column.
                    If temp.Length > 26 Then strData = temp.Substring(0, 26)
                    sbFile.Insert(55 + counter * 48, strData)

                    strData = objEmployeeNode.SelectSingleNode("UIWages").InnerText
                    ' The text is padded as read, but the running total is summed as a Decimal and
                    ' later written with Decimal.ToString.
                    totalUIWages += CDec(strData)
                    sbFile.Insert(81 + counter * 48, strData.PadLeft(13, PadChar))

                    totalUIWages += CDec(0)

                    counter += 1
                    ReservedCounter += 1 : TotalEmployees += 1
                Next
            Next
            ' This trailer always runs, so a company with no employees still produces one record
            ' that holds only a header and a zero total.
            sbFile.Insert(718, totalUIWages.ToString.PadLeft(15, PadChar))
            strData = Format(Now(), "MMddyy")
            sbFile.Insert(733, strData)
            Call Me.WriteRecord(sbFile)
        End Sub

        ''' <summary>
        ''' Returns a buffer of RecordLength spaces with columns 0 to 45 filled: 24 pad characters,
        ''' a 10-column account, the period end date and the delinquent date.
        ''' </summary>
        Private Function BuildHeaderRecord(ByVal xmlDoc As System.Xml.XmlDocument) As System.Text.StringBuilder
            Dim strFile As New System.Text.StringBuilder(New String(" "c, RecordLength))
            Dim strText As New String(PadChar, 24)
            Dim strData As String
            ' Each Insert lengthens the buffer and pushes the original spaces toward the tail,
            ' beyond column 739.
            strFile.Insert(0, strText)
            strData = xmlDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
            If strData.Length > 10 Then strData = strData.Substring(0, 10)
            strFile.Insert(24, strData.PadRight(10))
            strData = xmlDoc.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
            ' Both dates must parse with CDate; otherwise the conversion throws.
            strData = Format(CDate(strData), "MMddyy")
            strFile.Insert(34, strData)
            strData = xmlDoc.SelectSingleNode("//ReportPeriod/DelinquentDate").InnerText
            strData = Format(CDate(strData), "MMddyy")
            strFile.Insert(40, strData)

            BuildHeaderRecord = strFile
        End Function

    End Class

    ''' <summary>
    ''' Writes one transmitter record and one file header record, then a company record, employee
    ''' records and a total record for each company, and finally one closing record.
    ''' </summary>
    Friend Class IaWageFile

        Inherits MagneticMediaReport

        Private Shared strPrefix As String = "IA UI "

        Friend Sub New()

            Me.ReportCode = strPrefix
            ' Unlike the 739-column layout, each record here is 275 columns long.
            Me.RecordLength = 275
        End Sub

        Friend Shared Function GetFileName() As String
            Return "UIWAGE.TXT"
        End Function

        Friend Shared Function GetPrefix() As String
            Return strPrefix
        End Function

        Friend Sub WriteReport(ByVal intCompanyId As Integer, ByVal objCompanyXml As System.Xml.XmlDocument)

            Dim rsp As Support.cEnum.OpenCoResults
            Dim x As Integer
            Dim objXmlDoc As System.Xml.XmlDocument = Nothing

            Me.InitializeReport(objCompanyXml)
            Try
                If Me.OpenOutputFile() Then
                    ' The transmitter and file header records are written once, before any
                    ' company.
                    Me.WriteRecord(Me.BuildIaTransmitterRecord())
                    Me.WriteRecord(Me.BuildIaFileHeaderRecord())

                    For x = 0 To CompanyIds.GetUpperBound(0)
                        If CompanyIds(x) = intCompanyId Then
                            objXmlDoc = objCompanyXml
                        Else
                            rsp = clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.SWT, CompanyIds(x), "")
                            If rsp = Support.cEnum.OpenCoResults.Canceled Or rsp = Support.cEnum.OpenCoResults.UserAbort Then
                                Dim objCoData As New IaEmployerContributionReport
                                objCoData.SetDates(PeriodStart, PeriodEnd)
                                Call objCoData.BuildReportXml17()
                                objXmlDoc = objCoData.RpXML
                            Else
                                Continue For
                            End If
                        End If


                        ReportLogger.AddItem("")
                        ReportLogger.AddItem(objXmlDoc.SelectSingleNode("//Company/Name").InnerText)

                        ' The company record must precede that company's employee records.
                        Me.WriteRecord(Me.BuildIaCompanyRecord(objXmlDoc))
                        TotalCompanies += 1
                        ReservedCounter = 0

                        Dim objNode As System.Xml.XmlNode
                        For z As Integer = 1 To CInt(objXmlDoc.SelectSingleNode("//WageList/LastPage").InnerText)
                            For Each objNode In objXmlDoc.SelectNodes("//Page[@Number=" & z & "]/Employee")
                                Me.WriteRecord(Me.BuildIaEmployeeRecord(objXmlDoc, objNode))
                                ReservedCounter += 1 : TotalEmployees += 1
                            Next
                        Next
                        ' Writing the total record adds the company's wage totals to
                        ' ReservedTotalA and ReservedTotalC.
                        Me.WriteRecord(Me.BuildIaTotalRecord(objXmlDoc))

                        ReportLogger.AddItem("Total S Records (Employees): " & ReservedCounter)
                    Next

                    ' This comes after the loop because it reports the running totals from every
                    ' company; it is built from the last document opened.
                    Me.WriteRecord(Me.BuildIaFinalRecord(objXmlDoc))
                End If
            Finally
                Call CloseFile(intCompanyId, False)
            End Try
        End Sub

        ''' <summary>
        ''' Every override below uses Remove followed by Insert of the same width, so the base
        ''' record keeps its length of 275 while a field is replaced.
        ''' </summary>
        Private Function BuildIaTransmitterRecord() As System.Text.StringBuilder
            Dim sb As System.Text.StringBuilder = Me.BuildTransmitterRecord()
            sb.Remove(242, 8)
            sb.Insert(242, New String(CChar(" "), 8))
            BuildIaTransmitterRecord = sb
        End Function

        Private Function BuildIaFileHeaderRecord() As System.Text.StringBuilder
            Dim sbFile As System.Text.StringBuilder = Me.BuildFileHeaderRecordB()
            ' Columns 22 and 23 of the base file header are replaced with a fixed two-letter code.
            sbFile.Remove(22, 2)
            sbFile.Insert(22, "AL")
            BuildIaFileHeaderRecord = sbFile
        End Function

        ''' <summary>
        ''' Overwrites the account and the following nine columns of the base company record,
        ''' leaving every other column as built.
        ''' </summary>
        Private Function BuildIaCompanyRecord(ByVal xmlDoc As System.Xml.XmlDocument) As System.Text.StringBuilder
            Dim sbFile As System.Text.StringBuilder = Me.BuildCompanyRecord(xmlDoc)

            ' Remove Account number.
            sbFile.Remove(172, 6)
            Dim strData As String = xmlDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
            strData = strData.Replace(" ", "")
            strData = strData.Replace("-", "")
            ' Spaces and hyphens are stripped first, then the account is cut or padded to 6
            ' characters.
            If strData.Trim.Length > 6 Then
                strData = strData.Substring(0, 6)
            End If
            sbFile.Insert(172, strData.PadRight(6))

            ' Remove Ocupacional Risk
            sbFile.Remove(178, 9)
            ' Columns 178 to 186 are blanked.
            sbFile.Insert(178, New String(CChar(" "), 9))

            BuildIaCompanyRecord = sbFile
        End Function

        ''' <summary>
        ''' Starts from the base employee record and overwrites the wage, worksite, weeks, account
        ''' and month fields at fixed columns.
        ''' </summary>
        Private Function BuildIaEmployeeRecord(ByVal xmlDoc As System.Xml.XmlDocument, ByVal node As System.Xml.XmlNode) As System.Text.StringBuilder
            Dim sbFile As System.Text.StringBuilder = Me.BuildEmployeeRecord(xmlDoc, node)

            ' Quarter NUI Wages
            sbFile.Remove(49, 14)
            Dim strData As String = node.SelectSingleNode("UIWages").InnerText
            ' The decimal separator is dropped and the value is zero-filled to 14 digits, so
            ' "1234.56" becomes "00000000123456"; a longer value would widen the record and shift
            ' later columns.
            strData = strData.Replace(Me.DecimalSeparator, "").PadLeft(14, "0")
            sbFile.Insert(49, strData)

            ' Quarter NUI Taxable Wages
            sbFile.Remove(63, 14)
            strData = node.SelectSingleNode("UIWages").InnerText
            strData = strData.Replace(Me.DecimalSeparator, "").PadLeft(14, "0")
            sbFile.Insert(63, strData)

            ' Quarter UI Excess Wages
            sbFile.Remove(77, 14)
            strData = node.SelectSingleNode("UIExcessWages").InnerText
            strData = strData.Replace(Me.DecimalSeparator, "").PadLeft(14, "0")
            sbFile.Insert(77, strData)

            ' Quarter UI Taxable Wages
            sbFile.Remove(91, 14)
            strData = node.SelectSingleNode("UITaxableWages").InnerText
            strData = strData.Replace(Me.DecimalSeparator, "").PadLeft(14, "0")
            sbFile.Insert(91, strData)

            ' Worksite 1
            sbFile.Remove(105, 24)
            ' Columns 105 to 128 are filled with the pad character.
            sbFile.Insert(105, New String(Me.PadChar, 24))

            ' Worksite 2
            sbFile.Remove(129, 2)
            strData = node.SelectSingleNode("Weeks").InnerText
            ' The weeks value is right-aligned in two columns; columns 134 to 137 keep the base
            ' record's content.
            sbFile.Insert(129, strData.PadLeft(2, Me.PadChar))
            sbFile.Remove(131, 3)
            sbFile.Insert(131, New String(Me.PadChar, 3))
            sbFile.Remove(138, 4)
            sbFile.Insert(138, New String(" "c, 4))

            'Worksite 3
            sbFile.Remove(146, 15)
            strData = xmlDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
            strData = strData.Replace(" ", "")
            strData = strData.Replace("-", "")
            ' Padding left to 15 and then taking 15 characters right-aligns a short account, while
            ' a longer one keeps only its first 15 characters.
            strData = strData.PadLeft(15)
            sbFile.Insert(146, strData.Substring(0, 15))
            sbFile.Remove(176, 28)
            sbFile.Insert(176, New String(Me.PadChar, 28))

            ' Quarter Months
            sbFile.Remove(211, 1)
            ' Each month value is inserted as read and must be a single character to keep columns
            ' 211 to 213 aligned.
            strData = node.SelectSingleNode("Month1").InnerText
            sbFile.Insert(211, strData)
            sbFile.Remove(212, 1)
            strData = node.SelectSingleNode("Month2").InnerText
            sbFile.Insert(212, strData)
            sbFile.Remove(213, 1)
            strData = node.SelectSingleNode("Month3").InnerText
            sbFile.Insert(213, strData)

            ' Remaining spaces
            sbFile.Remove(220, 55)
            ' Columns 220 to 274 are blanked.
            sbFile.Insert(220, New String(CChar(" "), 55))

            BuildIaEmployeeRecord = sbFile
        End Function

        ''' <summary>
        ''' Overwrites the base total record with this company's employee count and wage totals, and
        ''' adds those totals into the running sums used by the final record.
        ''' </summary>
        Private Function BuildIaTotalRecord(ByVal xmlDoc As System.Xml.XmlDocument) As System.Text.StringBuilder
            Dim sbFile As System.Text.StringBuilder = Me.BuildTotalRecord(xmlDoc)

            ' Number of Employees
            sbFile.Remove(1, 7)

            Dim strData As String = xmlDoc.SelectSingleNode("//WageList/Employees").InnerText
            ' The employee count comes from the document's WageList, not from ReservedCounter.
            strData = strData.PadLeft(7, Me.PadChar)
            sbFile.Insert(1, strData)

            ' Total NUI Wages
            sbFile.Remove(12, 14)
            sbFile.Insert(12, New String(CChar(" "), 14))

            ' NUI Wages
            sbFile.Remove(26, 14)
            strData = xmlDoc.SelectSingleNode("//WageList/UIWages").InnerText
            ' The period is dropped before padding, so "1500.25" is written as 150025 and CLng
            ' adds 150025 to ReservedTotalA.
            strData = strData.Replace(".", "").PadLeft(14, Me.PadChar)
            sbFile.Insert(26, strData)
            Me.ReservedTotalA += CLng(strData)

            ' NUI Excess Wages
            sbFile.Remove(40, 14)
            sbFile.Insert(40, New String(CChar(" "), 14))

            ' NUI Taxable Wages
            sbFile.Remove(54, 14)
            strData = xmlDoc.SelectSingleNode("//WageList/UITaxableWages").InnerText
            strData = strData.Replace(".", "").PadLeft(14, Me.PadChar)
            sbFile.Insert(54, strData)
            Me.ReservedTotalC += CLng(strData)

            ' 275 − 68 = 207, so everything after the taxable wages is blank.
            sbFile.Remove(68, 207)
            sbFile.Insert(68, New String(CChar(" "), 207))

            BuildIaTotalRecord = sbFile
        End Function

        ''' <summary>
        ''' Overwrites the base final record with the employee and company counts and the two wage
        ''' sums built up across all total records.
        ''' </summary>
        Private Function BuildIaFinalRecord(ByVal xmlDoc As System.Xml.XmlDocument) As System.Text.StringBuilder
            Dim sbFile As System.Text.StringBuilder = Me.BuildFinalRecord(xmlDoc)

            ' Total Employees
            sbFile.Remove(1, 10)
            ' TotalEmployees counts every employee record written in this run, across all
            ' companies.
            Dim strData As String = CStr(Me.TotalEmployees).PadLeft(10, Me.PadChar)
            sbFile.Insert(1, strData)

            sbFile.Remove(11, 10)
            strData = CStr(Me.TotalCompanies).PadLeft(10, Me.PadChar)
            sbFile.Insert(11, strData)

            ' Total Spaces
            sbFile.Remove(25, 15)
            sbFile.Insert(25, New String(CChar(" "), 15))

            ' NUI Wages
            sbFile.Remove(40, 15)
            ' ReservedTotalA holds the wage sum with its decimal point already removed, padded to
            ' 15 columns.
            strData = CStr(Me.ReservedTotalA).PadLeft(15, Me.PadChar)
            sbFile.Insert(40, strData)

            ' Total Spaces
            sbFile.Remove(55, 15)
            sbFile.Insert(55, New String(CChar(" "), 15))

            ' NUI Taxable Wages
            sbFile.Remove(70, 15)
            strData = CStr(Me.ReservedTotalC).PadLeft(15, Me.PadChar)
            sbFile.Insert(70, strData)

            ' Remaining Spaces
            sbFile.Remove(85, 190)
            ' 275 − 85 = 190 blank columns finish the record; columns 21 to 24 keep the base
            ' record's content.
            sbFile.Insert(85, New String(CChar(" "), 190))

            BuildIaFinalRecord = sbFile
        End Function

    End Class

    ''' <summary>
    ''' Writes one self-contained 100-column record per employee, with no header, company or total
    ''' records.
    ''' </summary>
    Friend Class IdWageFile
        Inherits MagneticMediaReport

        Private Shared strPrefix As String = "ID UI "

        Friend Sub New()

            Me.ReportCode = strPrefix
            Me.RecordLength = 100
        End Sub

        Friend Shared Function GetFileName() As String
            Return "Idawage.txt"
        End Function

        Friend Shared Function GetPrefix() As String
            Return strPrefix
        End Function

        ''' <summary>
        ''' The company loop matches the other layouts, except that nothing is written per company
        ''' apart from its employee records.
        ''' </summary>
        Friend Sub WriteReport(ByVal intCompanyId As Integer, ByVal objCompanyXml As System.Xml.XmlDocument)

            Dim rsp As Support.cEnum.OpenCoResults
            Dim x As Integer
            Dim objXmlDoc As System.Xml.XmlDocument = Nothing

            Me.InitializeReport(objCompanyXml)
            Try
                If Me.OpenOutputFile() Then
                    For x = 0 To CompanyIds.GetUpperBound(0)
                        If CompanyIds(x) = intCompanyId Then
                            objXmlDoc = objCompanyXml
                        Else
                            rsp = clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.SWT, CompanyIds(x), "")
                            If rsp = Support.cEnum.OpenCoResults.Canceled Or rsp = Support.cEnum.OpenCoResults.UserAbort Then
                                Dim objCoData As New IdUnemploymentTaxReport
                                objCoData.SetDates(PeriodStart, PeriodEnd)
                                Call objCoData.BuildReportXml18()
                                objXmlDoc = objCoData.RpXML
                            Else
                                Continue For
                            End If
                        End If

                        ReportLogger.AddItem("")
                        ReportLogger.AddItem(objXmlDoc.SelectSingleNode("//Company/Name").InnerText)

                        TotalCompanies += 1
                        ReservedCounter = 0

                        Dim objNode As System.Xml.XmlNode
                        For z As Integer = 1 To CInt(objXmlDoc.SelectSingleNode("//WageList/LastPage").InnerText)
                            For Each objNode In objXmlDoc.SelectNodes("//Page[@Number=" & z & "]/Employee")
                                Me.WriteRecord(Me.BuildIdEmployeeRecord(objXmlDoc, objNode))
                                ReservedCounter += 1 : TotalEmployees += 1
                            Next
                        Next
                        ' The count logged here is per company because ReservedCounter is reset
                        ' for each company.
                        ReportLogger.AddItem("Total Employees: " & ReservedCounter)
                    Next
                End If
            Finally
                Call CloseFile(intCompanyId, False)
            End Try
        End Sub

        ''' <summary>
        ''' Builds each record by inserting fields in ascending column order into 100 spaces, then
        ''' cuts the buffer back to 100 columns.
        ''' </summary>
        Private Function BuildIdEmployeeRecord(ByVal xmlDoc As System.Xml.XmlDocument, ByVal node As System.Xml.XmlNode) As System.Text.StringBuilder
            Dim strData As String
            Dim strLine As String

            ' Format name
            strLine = node.SelectSingleNode("LastName").InnerText.Trim
            strData = node.SelectSingleNode("FirstName").InnerText.Trim
            ' The formatted "Last, First M." name is used only in log messages; the record itself
            ' takes the name parts separately.
            If strData.Length > 0 Then strLine &= ", " & strData
            strData = node.SelectSingleNode("MiddleName").InnerText.Trim
            If strData.Length > 0 Then strLine &= " " & strData.Substring(0, 1) & "."

            Dim sb As New System.Text.StringBuilder(New String(CChar(" "), 100))

            ' Company Name
            strData = xmlDoc.SelectSingleNode("//Company/Name").InnerText.ToUpper
            If strData.Length > 20 Then strData = strData.Substring(0, 20)
            strData = strData.PadRight(20, " "c)
            sb.Insert(0, strData)

            ' SSAN
            strData = node.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
            If strData = "" Or Not Me.IsValidSsn(strData) Then
                ReportLogger.AddItem("  Error: " & strLine & " social security number is missing or invalid.")
                ' An invalid SSN is replaced with nine spaces, keeping the account in column 30.
                strData = "         "
            End If
            sb.Insert(20, strData)

            ' Insert Space
            sb.Insert(29, " ")

            ' Account Number
            strData = xmlDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
            strData = strData.Replace(" ", "")
            ' Any account that is not exactly 10 characters after spaces are removed is logged but
            ' still written, cut or padded to its 10 columns.
            If strData.Length = 0 Or strData.Length < 10 Or strData.Length > 10 Then
                ReportLogger.AddItem("  Error: Account Number is missing or invalid.")
            End If
            If strData.Length > 10 Then strData = strData.Substring(0, 10)
            strData = strData.PadRight(10, " "c)
            sb.Insert(30, strData)

            ' Quarter
            strData = xmlDoc.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            ' The quarter and year are inserted as read, so columns 40 to 44 line up only when
            ' they are one and four characters long.
            sb.Insert(40, strData)

            ' Year
            strData = xmlDoc.SelectSingleNode("//ReportPeriod/Year").InnerText
            sb.Insert(41, strData)

            ' Insert Space
            sb.Insert(45, New String(CChar(" "), 14))

            ' Surname
            strData = node.SelectSingleNode("LastName").InnerText.ToUpper.PadRight(20, " "c)
            If strData.Length > 20 Then strData = strData.Substring(0, 20)
            ' Padding before cutting keeps the surname at exactly 20 columns, so the first name
            ' starts at column 70.
            sb.Insert(50, strData)

            ' First Name
            strData = node.SelectSingleNode("FirstName").InnerText.ToUpper.PadRight(15, " "c)
            If strData.Length > 15 Then strData = strData.Substring(0, 15)
            sb.Insert(70, strData)

            ' Middle Initial
            strData = node.SelectSingleNode("MiddleName").InnerText.ToUpper.PadRight(1, " "c)
            If strData.Length > 1 Then strData = strData.Substring(0, 1)
            ' PadRight(1) turns an empty middle name into a single space, so column 85 is always
            ' filled.
            sb.Insert(85, strData)

            ' Insert Space
            sb.Insert(86, New String(CChar(" "), 4))

            ' Employee Total earnings
            strData = node.SelectSingleNode("UIWages").InnerText
            strData = strData.Replace(Me.DecimalSeparator, "").PadLeft(10, Me.PadChar)
            ' The separator is dropped and the value is right-aligned in 10 columns, so "2345.67"
            ' becomes 234567 preceded by four pad characters.
            sb.Insert(90, strData)
            ' Setting Length to 100 removes the spaces that the inserts pushed to the tail, so the
            ' record is exactly RecordLength long.
            sb.Length = 100

            Return sb
        End Function

    End Class

End Namespace
