Option Strict On

Imports RenbeTix
Imports RenbeTix.Support

#Region "Groups"

Namespace Reports

    Friend Class MontanaUiReport
        Inherits MagneticMediaReport

#Region " Begin Variable Declarations - Do Not Edit "

        Private controlAmount As Decimal = 0

        Private Shared reportPrefix As String = "MT UI "

#End Region

#Region " Class Methods "

        Friend Sub New()
            MyBase.New()

            ReportCode = reportPrefix
            RecordLength = 275

        End Sub

        Friend Shared Function GetWageFileName() As String
            Return "UIWAGE.TXT"
        End Function

        Friend Shared Function GetProgramPrefix() As String
            Return reportPrefix
        End Function

        Friend Overloads Sub WriteMontanaReport(ByVal currentCompanyId As Integer, ByVal myXML As Xml.XmlDocument)

            Dim myReportXML As System.Xml.XmlDocument = Nothing


            Dim myEmployeeNodes As System.Xml.XmlNode
            Dim s As String = ""

            InitializeReport(myXML)

            Dim myReport As MtUi5Report

            Try
                If OpenOutputFile() Then

                    WriteRecord(BuildStateTransmitterRecord())
                    WriteRecord(BuildFileHeaderRecordB())

                    Dim i As Integer

                    Dim myOpenCoResult As cEnum.OpenCoResults

                    For i = 0 To CompanyIds.GetUpperBound(0)

                        If CompanyIds(i) = currentCompanyId Then
                            myReportXML = myXML
                        Else
                            myOpenCoResult = clsCMain.OpenCompany(cEnum.OpenCoCaller.aa_10_Payroll_Report_Wage, CompanyIds(i), "")

                            If myOpenCoResult = cEnum.OpenCoResults.bk_openco_completed_ok Or _
                                myOpenCoResult = cEnum.OpenCoResults.bn_opened_co Then

                                myReport = New MtUi5Report
                                myReport.SetDates(PeriodStart, PeriodEnd)
                                myReport.BuildMtUi5Xml()
                                myReportXML = myReport.RpXML

                            Else
                                Continue For
                            End If

                        End If

                        ReportLogger.AddItem("")
                        ReportLogger.AddItem(myReportXML.SelectSingleNode("//Company/Name").InnerText)

                        WriteRecord(BuildStateCompanyRecord(myReportXML))

                        TotalCompanies += 1

                        ReservedCounter = 0

                        Dim l As Integer

                        For l = 1 To CInt(myReportXML.SelectSingleNode("//WageList/LastPage").InnerText)


                            For Each myEmployeeNodes In myReportXML.SelectNodes("//Page[@Number=" & l & "]/Employee")

                                WriteRecord(BuildStateEmployeeRecord(myReportXML, myEmployeeNodes))
                                ReservedCounter += 1
                                TotalEmployees += 1
                            Next myEmployeeNodes

                        Next l

                        WriteRecord(BuildStateTotalRecord(myReportXML))



                        ReportLogger.AddItem("Total S Records (Employees): " & ReservedCounter)

                    Next i

                    WriteRecord(BuildStateFinalRecord(myReportXML))

                End If

                s = Format(Me.controlAmount, "0.00")
                s = s.Replace(".", "")

                ControlTotal = CLng(s)

            Finally
                CloseFile(currentCompanyId, True)
            End Try

        End Sub

        Private Function BuildStateTransmitterRecord() As System.Text.StringBuilder

            Dim myStrBuff As System.Text.StringBuilder
            myStrBuff = BuildTransmitterRecord()
            myStrBuff.Remove(242, 8)
            myStrBuff.Insert(242, Format(Now, "MMddyy"))

            Return myStrBuff

        End Function

        Private Function BuildStateCompanyRecord(ByVal myXML As Xml.XmlDocument) As System.Text.StringBuilder

            Dim myStrBuff As System.Text.StringBuilder
            myStrBuff = BuildCompanyRecord(myXML)
            myStrBuff.Remove(172, 15)
            Dim s As String = myXML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace(" ", "")
            s = s.PadRight(15, " "c)
            myStrBuff.Insert(172, s)

            myStrBuff.Remove(255, 1)
            myStrBuff.Insert(255, " ")
            myStrBuff.Remove(256, 1)
            If myXML.SelectNodes("//Employee").Count = 0 Then
                s = "T"
            Else
                s = "B"
            End If
            myStrBuff.Insert(256, s)

            Return myStrBuff
        End Function

        Private Function BuildStateEmployeeRecord(ByVal myReportXML As Xml.XmlDocument, ByVal myEmployeeNode As System.Xml.XmlNode) As System.Text.StringBuilder

            Dim myStrBuff As System.Text.StringBuilder
            myStrBuff = BuildEmployeeRecord(myReportXML, myEmployeeNode)

            myStrBuff.Remove(1, 9)
            Dim s As String = myEmployeeNode.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
            If s = "" Or Not IsValidSsn(s) Then s = "IIIIIIIII"
            myStrBuff.Insert(1, s)

            myStrBuff.Remove(45, 4)
            s = CDate(myReportXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText).Month.ToString.PadLeft(2, PadChar)
            myStrBuff.Insert(45, s & Format(PeriodEnd, "yy"))

            myStrBuff.Remove(49, 14)
            s = myEmployeeNode.SelectSingleNode("UIWages").InnerText
            s = s.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
            myStrBuff.Insert(49, s)

            myStrBuff.Remove(63, 14)
            s = myEmployeeNode.SelectSingleNode("UIWages").InnerText
            s = s.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
            myStrBuff.Insert(63, s)

            myStrBuff.Remove(77, 14)
            s = myEmployeeNode.SelectSingleNode("UIExcessWages").InnerText
            s = s.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
            myStrBuff.Insert(77, s)

            myStrBuff.Remove(91, 14)
            s = myEmployeeNode.SelectSingleNode("UITaxableWages").InnerText
            s = s.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
            myStrBuff.Insert(91, s)

            myStrBuff.Remove(146, 15)
            s = myReportXML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace(" ", "")
            s = s.PadRight(15, " "c)
            myStrBuff.Insert(146, s)

            myStrBuff.Remove(211, 1)
            s = myEmployeeNode.SelectSingleNode("Month1").InnerText
            myStrBuff.Insert(211, s)

            myStrBuff.Remove(212, 1)
            s = myEmployeeNode.SelectSingleNode("Month2").InnerText
            myStrBuff.Insert(212, s)

            myStrBuff.Remove(213, 1)
            s = myEmployeeNode.SelectSingleNode("Month3").InnerText
            myStrBuff.Insert(213, s)

            myStrBuff.Remove(214, 6)
            myStrBuff.Insert(214, New String(" "c, 6))

            Return myStrBuff

        End Function

        Private Function BuildStateTotalRecord(ByVal myXML As Xml.XmlDocument) As System.Text.StringBuilder

            Dim myStrBuff As System.Text.StringBuilder
            myStrBuff = BuildTotalRecord(myXML)

            'employee count
            myStrBuff.Remove(1, 7)
            Dim s As String = myXML.SelectSingleNode("//WageList/Employees").InnerText
            s = s.PadLeft(7, PadChar)
            myStrBuff.Insert(1, s)

            'wages
            myStrBuff.Remove(26, 14)
            s = myXML.SelectSingleNode("//WageList/UIWages").InnerText
            s = s.Replace(".", "").PadLeft(14, PadChar)
            myStrBuff.Insert(26, s)
            ReservedTotalA += CLng(s)

            'wages
            myStrBuff.Remove(40, 14)
            s = myXML.SelectSingleNode("//WageList/UIExcessWages").InnerText
            s = s.Replace(".", "").PadLeft(14, PadChar)
            myStrBuff.Insert(40, s)
            ReservedTotalB += CLng(s)

            'wages
            myStrBuff.Remove(54, 14)
            s = myXML.SelectSingleNode("//WageList/UITaxableWages").InnerText
            s = s.Replace(".", "").PadLeft(14, PadChar)
            myStrBuff.Insert(54, s)
            ReservedTotalC += CLng(s)

            'rate
            myStrBuff.Remove(81, 6)
            s = myXML.SelectSingleNode("//UIData/UI_CombinedRate").InnerText
            s = Format(CDbl(s) * 0.01, ".00000")
            myStrBuff.Insert(81, s)

            'taxdue
            myStrBuff.Remove(87, 13)
            s = myXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
            s = s.Replace(".", "").PadLeft(13, PadChar)
            myStrBuff.Insert(87, s)

            'priorQtrAdjust
            myStrBuff.Remove(100, 11)
            s = myXML.SelectSingleNode("//UIData/UI_PriorQtrAdjust").InnerText
            s = s.Replace(".", "").PadLeft(11, PadChar)
            myStrBuff.Insert(100, s)

            'interest
            myStrBuff.Remove(111, 11)
            s = myXML.SelectSingleNode("//UIData/UI_Interest").InnerText
            s = s.Replace(".", "").PadLeft(11, PadChar)
            myStrBuff.Insert(111, s)

            'penalty
            myStrBuff.Remove(122, 11)
            s = myXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
            s = s.Replace(".", "").PadLeft(11, PadChar)
            myStrBuff.Insert(122, s)

            'credit
            myStrBuff.Remove(133, 11)
            s = myXML.SelectSingleNode("//UIData/UI_Credit").InnerText
            s = s.Replace(".", "").PadLeft(11, PadChar)
            myStrBuff.Insert(133, s)

            'payment
            myStrBuff.Remove(174, 11)
            s = myXML.SelectSingleNode("//UIData/UI_PaymentEnclosed").InnerText
            s = s.Replace(".", "").PadLeft(11, PadChar)
            myStrBuff.Insert(174, s)

            'employee count
            myStrBuff.Remove(226, 7)
            s = myXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
            s = s.PadLeft(7, PadChar)
            myStrBuff.Insert(226, s)
            ReservedIndexA += CInt(s)

            myStrBuff.Remove(233, 7)
            s = myXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
            s = s.PadLeft(7, PadChar)
            myStrBuff.Insert(233, s)
            ReservedIndexB += CInt(s)

            myStrBuff.Remove(240, 7)
            s = myXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
            s = s.PadLeft(7, PadChar)
            myStrBuff.Insert(240, s)
            ReservedIndexC += CInt(s)

            Return myStrBuff

        End Function

        Private Function BuildStateFinalRecord(ByVal myXML As Xml.XmlDocument) As System.Text.StringBuilder

            Dim myStrBuff As System.Text.StringBuilder
            myStrBuff = BuildFinalRecord(myXML)

            myStrBuff.Remove(1, 274)
            myStrBuff.Insert(1, New String(" "c, 274))

            Return myStrBuff
        End Function

#End Region

    End Class

    Friend Class NorthCarolinaUiReport
        Inherits MagneticMediaReport

#Region " Begin Variable Declarations - Do Not Edit "

        Private Shared reportPrefix As String = "NC UI "

#End Region

#Region " Class Methods "

        Friend Sub New()
            MyBase.New()

            ReportCode = reportPrefix
            RecordLength = 275

        End Sub

        Friend Shared Function GetWageFileName() As String
            Return "UIWAGE.TXT"
        End Function

        Friend Shared Function GetProgramPrefix() As String
            Return reportPrefix
        End Function


        Friend Overloads Sub WriteNorthCarolinaReport(ByVal currentCompanyId As Integer, ByVal myXML As Xml.XmlDocument)

            Dim myReportXML As System.Xml.XmlDocument = Nothing


            Dim myEmployeeNodes As System.Xml.XmlNode

            InitializeReport(myXML)

            Dim myReport As NcUi101Report

            Try
                If OpenOutputFile() Then

                    Dim i As Integer

                    Dim myOpenCoResult As cEnum.OpenCoResults

                    For i = 0 To CompanyIds.GetUpperBound(0)

                        If CompanyIds(i) = currentCompanyId Then
                            myReportXML = myXML
                        Else
                            myOpenCoResult = clsCMain.OpenCompany(cEnum.OpenCoCaller.aa_10_Payroll_Report_Wage, CompanyIds(i), "")

                            If myOpenCoResult = cEnum.OpenCoResults.bk_openco_completed_ok Or _
                                myOpenCoResult = cEnum.OpenCoResults.bn_opened_co Then

                                myReport = New NcUi101Report
                                myReport.SetDates(PeriodStart, PeriodEnd)
                                myReport.BuildNcUi101Xml()
                                myReportXML = myReport.RpXML

                            Else
                                Continue For
                            End If

                        End If

                        WriteRecord(BuildStateSummaryRecord(myReportXML))

                        ReportLogger.AddItem("")
                        ReportLogger.AddItem(myReportXML.SelectSingleNode("//Company/Name").InnerText)

                        WriteRecord(BuildStateCompanyRecord(myReportXML))

                        TotalCompanies += 1

                        ReservedCounter = 0
                        Dim l As Integer
                        For l = 1 To CInt(myReportXML.SelectSingleNode("//WageList/LastPage").InnerText)
                            For Each myEmployeeNodes In myReportXML.SelectNodes("//Page[@Number=" & l & "]/Employee")
                                WriteRecord(BuildStateEmployeeRecord(myReportXML, myEmployeeNodes))
                                ReservedCounter += 1
                                TotalEmployees += 1
                            Next myEmployeeNodes
                        Next l

                    Next i

                End If

            Finally
                CloseFile(currentCompanyId, False)
            End Try

        End Sub
        Private Function BuildStateSummaryRecord(ByVal myXML As Xml.XmlDocument) As System.Text.StringBuilder

            Dim s As String = ""
            Dim myStrBuff As System.Text.StringBuilder : myStrBuff = New System.Text.StringBuilder(New String(" "c, RecordLength))

            'record type
            myStrBuff.Insert(0, "N")

            'account number
            s = myXML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "")
            s = s.Replace(" ", "")
            If s.Length >= 7 Then s = s.Substring(0, 7)
            myStrBuff.Insert(1, s)

            'quarter
            s = myXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            myStrBuff.Insert(8, s)

            'year
            s = myXML.SelectSingleNode("//ReportPeriod/Year").InnerText
            myStrBuff.Insert(9, s)

            'month1
            s = myXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
            s = s.PadLeft(5, PadChar)
            myStrBuff.Insert(13, s)

            'month2
            s = myXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
            s = s.PadLeft(5, PadChar)
            myStrBuff.Insert(18, s)

            'month3
            s = myXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
            s = s.PadLeft(5, PadChar)
            myStrBuff.Insert(23, s)

            'wages
            s = myXML.SelectSingleNode("//WageList/UIWages").InnerText
            s = s.Replace(CStr(DecimalSeparator), "")
            s = s.PadLeft(11, PadChar)
            myStrBuff.Insert(28, s)

            s = myXML.SelectSingleNode("//WageList/UIExcessWages").InnerText
            s = s.Replace(CStr(DecimalSeparator), "")
            s = s.PadLeft(11, PadChar)
            myStrBuff.Insert(39, s)

            s = myXML.SelectSingleNode("//WageList/UITaxableWages").InnerText
            s = s.Replace(CStr(DecimalSeparator), "")
            s = s.PadLeft(11, PadChar)
            myStrBuff.Insert(50, s)

            'submitter's account number
            s = cMM_XX_Transmitter.GetNcRemitter().PadLeft(6, " "c)
            If s.Length > 6 Then s = s.Substring(0, 6)
            myStrBuff.Insert(61, s)

            myStrBuff.Insert(67, "I")

            'filler
            myStrBuff.Insert(68, New String(" "c, 207))

            Return myStrBuff

        End Function

        Private Function BuildStateCompanyRecord(ByVal myXML As Xml.XmlDocument) As System.Text.StringBuilder

            Dim s As String = ""
            Dim myStrBuff As System.Text.StringBuilder
            myStrBuff = BuildCompanyRecord(myXML)

            'blanks
            myStrBuff.Remove(1, 22)
            myStrBuff.Insert(1, New String(" "c, 22))
            myStrBuff.Remove(158, 8)
            myStrBuff.Insert(158, New String(" "c, 8))
            myStrBuff.Remove(170, 26)
            myStrBuff.Insert(170, New String(" "c, 26))

            'submitter's account number
            myStrBuff.Remove(196, 7)
            s = cMM_XX_Transmitter.GetNcRemitter().PadRight(7, " "c)
            If s.Length > 7 Then s = s.Substring(0, 7)
            myStrBuff.Insert(196, s)

            'blanks
            myStrBuff.Remove(202, 73)
            myStrBuff.Insert(202, New String(" "c, 73))

            Return myStrBuff

        End Function

        Private Function BuildStateEmployeeRecord(ByVal myReportXML As Xml.XmlDocument, ByVal myEmployeeNode As System.Xml.XmlNode) As System.Text.StringBuilder

            Dim myStrBuff As System.Text.StringBuilder
            Dim s As String

            myStrBuff = BuildEmployeeRecord(myReportXML, myEmployeeNode)

            'blanks
            myStrBuff.Remove(49, 14)
            myStrBuff.Insert(49, New String(" "c, 14))

            'wages
            myStrBuff.Remove(63, 14)
            s = myEmployeeNode.SelectSingleNode("UIWages").InnerText
            s = s.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
            myStrBuff.Insert(63, s)

            'acct no
            myStrBuff.Remove(146, 15)
            s = myReportXML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "").Replace("/", "")
            s = s.Replace(" ", "")
            If s.Length > 7 Then
                s = s.Substring(0, 7)
            End If
            myStrBuff.Insert(146, s.PadRight(15, " "c))

            'sst
            myStrBuff.Remove(204, 2)
            If CBool(myEmployeeNode.SelectSingleNode("Seasonal").InnerText) Then
                s = "S "
            Else
                s = "N "
            End If
            myStrBuff.Insert(204, s)

            'blank
            myStrBuff.Remove(206, 8)
            myStrBuff.Insert(206, New String(" "c, 8))

            Return myStrBuff

        End Function

#End Region

    End Class

    Friend Class NorthDakotaUiReport
        Inherits MagneticMediaReport

#Region " Begin Variable Declarations - Do Not Edit "

        Private Shared reportPrefix As String = "ND UI "

#End Region

#Region " Class Methods "

        Friend Sub New()
            MyBase.New()

            ReportCode = reportPrefix
            RecordLength = 276

        End Sub

        Friend Shared Function GetTransmitterFileName() As String
            Return cMM_XX_Transmitter.GetNdProviderId() & ".txt"
        End Function

        Friend Shared Function GetProgramPrefix() As String
            Return reportPrefix
        End Function

        Friend Overloads Sub WriteNorthDakotaReport(ByVal currentCompanyId As Integer, ByVal myXML As Xml.XmlDocument)

            Dim myReportXML As System.Xml.XmlDocument = Nothing


            Dim myEmployeeNodes As System.Xml.XmlNode

            InitializeReport(myXML)

            Dim myReport As NorthDakotaWageReport

            Try
                If OpenOutputFile() Then

                    WriteRecord(BuildStateTransmitterRecord())

                    Dim i As Integer
                    Dim myOpenCoResult As cEnum.OpenCoResults

                    For i = 0 To CompanyIds.GetUpperBound(0)

                        If CompanyIds(i) = currentCompanyId Then
                            myReportXML = myXML
                        Else
                            myOpenCoResult = clsCMain.OpenCompany(cEnum.OpenCoCaller.aa_10_Payroll_Report_Wage, CompanyIds(i), "")

                            If myOpenCoResult = cEnum.OpenCoResults.bk_openco_completed_ok Or _
                                myOpenCoResult = cEnum.OpenCoResults.bn_opened_co Then

                                myReport = New NorthDakotaWageReport
                                myReport.SetDates(PeriodStart, PeriodEnd)
                                myReport.BuildTaxOutput()
                                myReportXML = myReport.RpXML

                            Else
                                Continue For
                            End If

                        End If

                        ReportLogger.AddItem("")
                        ReportLogger.AddItem(myReportXML.SelectSingleNode("//Company/Name").InnerText)

                        WriteRecord(BuildStateCompanyRecord(myReportXML))

                        TotalCompanies += 1

                        ReservedCounter = 0

                        Dim l As Integer

                        For l = 1 To CInt(myReportXML.SelectSingleNode("//WageList/LastPage").InnerText)

                            For Each myEmployeeNodes In myReportXML.SelectNodes("//Page[@Number=" & l & "]/Employee")

                                WriteRecord(BuildStateEmployeeRecord(myReportXML, myEmployeeNodes))
                                ReservedCounter += 1
                                TotalEmployees += 1

                            Next myEmployeeNodes

                        Next l

                        WriteRecord(BuildStateTotalRecord(myReportXML))

                        ReportLogger.AddItem("Total S Records (Employees): " & ReservedCounter)

                    Next i

                End If

            Finally
                CloseFile(currentCompanyId, False)
            End Try

        End Sub

        Private Function BuildStateTransmitterRecord() As System.Text.StringBuilder

            Dim myStrBuff As System.Text.StringBuilder
            myStrBuff = BuildTransmitterRecord()

            myStrBuff.Remove(1, 219)
            myStrBuff.Insert(1, New String(" "c, 219))

            myStrBuff.Remove(220, 8)
            Dim s As String = cMM_XX_Transmitter.GetNdProviderId()
            If s.Length > 8 Then s = s.Substring(0, 8)
            s = s.PadRight(8, " "c)
            myStrBuff.Insert(220, s)

            myStrBuff.Remove(228, 1)
            Dim media As String = cMM_XX_Transmitter.GetTransmitterMedia()
            If media = "Disk" Then
                s = "D"
            ElseIf media = "CD" Then
                s = "C"
            ElseIf media = "Internet" Then
                s = "I"
            End If
            myStrBuff.Insert(228, s)

            myStrBuff.Remove(229, 47)
            myStrBuff.Insert(229, New String(" "c, 47))

            Return myStrBuff

        End Function

        Private Function BuildStateCompanyRecord(ByVal myXML As Xml.XmlDocument) As System.Text.StringBuilder

            Dim myStrBuff As System.Text.StringBuilder
            myStrBuff = BuildCompanyRecord(myXML)

            myStrBuff.Remove(73, 97)
            myStrBuff.Insert(73, New String(" "c, 97))

            myStrBuff.Remove(172, 15)
            Dim s As String = myXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            If s.Length > 15 Then s = s.Substring(0, 15)
            s = s.PadLeft(15, PadChar)
            myStrBuff.Insert(172, s)

            myStrBuff.Remove(189, 87)
            myStrBuff.Insert(189, New String(" "c, 87))

            Return myStrBuff

        End Function

        Private Function BuildStateEmployeeRecord(ByVal myReportXML As Xml.XmlDocument, ByVal myEmployeeNode As System.Xml.XmlNode) As System.Text.StringBuilder

            Dim myStrBuff As System.Text.StringBuilder
            Dim s As String

            myStrBuff = BuildEmployeeRecord(myReportXML, myEmployeeNode)

            myStrBuff.Remove(63, 14)
            s = myEmployeeNode.SelectSingleNode("UIWages").InnerText
            s = s.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
            myStrBuff.Insert(63, s)

            myStrBuff.Remove(77, 199)
            myStrBuff.Insert(77, New String(" "c, 199))

            Return myStrBuff

        End Function

        Private Function BuildStateTotalRecord(ByVal myXML As Xml.XmlDocument) As System.Text.StringBuilder

            Dim myStrBuff As System.Text.StringBuilder
            myStrBuff = BuildTotalRecord(myXML)

            'employee count
            myStrBuff.Remove(1, 7)
            Dim s As String = myXML.SelectSingleNode("//WageList/Employees").InnerText
            s = s.PadLeft(7, PadChar)
            myStrBuff.Insert(1, s)

            myStrBuff.Remove(8, 18)
            myStrBuff.Insert(8, New String(" "c, 18))

            'wages
            myStrBuff.Remove(26, 14)
            s = myXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
            s = s.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
            myStrBuff.Insert(26, s)

            myStrBuff.Remove(40, 14)
            s = myXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
            s = s.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
            myStrBuff.Insert(40, s)

            myStrBuff.Remove(54, 14)
            s = myXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
            s = s.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
            myStrBuff.Insert(54, s)

            'contributions
            myStrBuff.Remove(68, 158)
            myStrBuff.Insert(68, New String(" "c, 158))

            'interest penalty
            myStrBuff.Remove(247, 29)
            myStrBuff.Insert(247, New String(" "c, 29))

            Return myStrBuff

        End Function

#End Region

    End Class

    Friend Class NebraskaUiReport2
        Inherits MagneticMediaReport

#Region " Begin Variable Declarations - Do Not Edit "

        Private Shared reportPrefix As String = "NE UI "

#End Region

#Region " Class Methods "

        Friend Sub New()
            MyBase.New()

            ReportCode = reportPrefix
            RecordLength = 275

        End Sub

        Friend Shared Function GetWageFileName() As String
            Return "UIWAGE.TXT"
        End Function

        Friend Shared Function GetProgramPrefix() As String
            Return reportPrefix
        End Function


        Friend Overloads Sub WriteNebraskaReport(ByVal currentCompanyId As Integer, ByVal myXML As Xml.XmlDocument)

            Dim myReportXML As System.Xml.XmlDocument = Nothing


            Dim myEmployeeNodes As System.Xml.XmlNode

            InitializeReport(myXML)

            Dim myReport As NebraskaUiReport

            Try
                If OpenOutputFile() Then

                    Dim i As Integer

                    Dim myOpenCoResult As cEnum.OpenCoResults

                    For i = 0 To CompanyIds.GetUpperBound(0)

                        If CompanyIds(i) = currentCompanyId Then
                            myReportXML = myXML
                        Else
                            myOpenCoResult = clsCMain.OpenCompany(cEnum.OpenCoCaller.aa_10_Payroll_Report_Wage, CompanyIds(i), "")

                            If myOpenCoResult = cEnum.OpenCoResults.bk_openco_completed_ok Or _
                                myOpenCoResult = cEnum.OpenCoResults.bn_opened_co Then

                                myReport = New NebraskaUiReport
                                myReport.SetDates(PeriodStart, PeriodEnd)
                                myReport.BuildUiOutput()
                                myReportXML = myReport.RpXML

                            Else
                                Continue For
                            End If

                        End If

                        ReportLogger.AddItem("")
                        ReportLogger.AddItem(myReportXML.SelectSingleNode("//Company/Name").InnerText)

                        WriteRecord(BuildStateCompanyRecord(myReportXML))

                        TotalCompanies += 1

                        ReservedCounter = 0
                        Dim l As Integer
                        For l = 1 To CInt(myReportXML.SelectSingleNode("//WageList/LastPage").InnerText)
                            For Each myEmployeeNodes In myReportXML.SelectNodes("//Page[@Number=" & l & "]/Employee")
                                WriteRecord(BuildStateEmployeeRecord(myReportXML, myEmployeeNodes))
                                ReservedCounter += 1
                                TotalEmployees += 1
                            Next myEmployeeNodes
                        Next l
                        WriteRecord(BuildStateTotalRecord(myReportXML))

                        ReportLogger.AddItem("Total S Records (Employees): " & ReservedCounter)

                    Next i

                End If

            Finally
                CloseFile(currentCompanyId, False)
            End Try

        End Sub

        Private Function BuildStateCompanyRecord(ByVal myXML As Xml.XmlDocument) As System.Text.StringBuilder

            Dim myStrBuff As System.Text.StringBuilder
            myStrBuff = BuildCompanyRecord(myXML)

            'employer state
            myStrBuff.Remove(1, 157)
            myStrBuff.Insert(1, New String(" "c, 157))
            myStrBuff.Remove(158, 1)
            myStrBuff.Insert(158, "S")

            'blanks
            myStrBuff.Remove(159, 8)
            myStrBuff.Insert(159, New String(" "c, 8))

            'contribution ID type
            myStrBuff.Remove(167, 1)
            myStrBuff.Insert(167, "B")

            'benefit year
            myStrBuff.Remove(168, 2)
            myStrBuff.Insert(168, "31")

            'blank
            myStrBuff.Remove(170, 5)
            myStrBuff.Insert(170, New String(" "c, 5))

            'employer account number
            myStrBuff.Remove(175, 12)
            Dim s As String = myXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            s = s.PadLeft(12, PadChar)
            myStrBuff.Insert(175, s)

            'blanks
            myStrBuff.Remove(187, 88)
            myStrBuff.Insert(187, New String(" "c, 88))

            Return myStrBuff

        End Function

        Private Function BuildStateEmployeeRecord(ByVal myReportXML As Xml.XmlDocument, ByVal myEmployeeNode As System.Xml.XmlNode) As System.Text.StringBuilder

            Dim myStrBuff As System.Text.StringBuilder
            Dim s As String = ""
            Dim periodEndDate As Date

            myStrBuff = BuildEmployeeRecord(myReportXML, myEmployeeNode)

            'ssn
            myStrBuff.Remove(1, 9)
            s = myEmployeeNode.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
            If s = "" Or Not IsValidSsn(s) Then s = "1        "
            myStrBuff.Insert(1, s)

            'name
            myStrBuff.Remove(10, 27)
            s = myEmployeeNode.SelectSingleNode("LastName").InnerText.Trim.ToUpper & _
                myEmployeeNode.SelectSingleNode("FirstName").InnerText.Trim.ToUpper & _
                myEmployeeNode.SelectSingleNode("MiddleName").InnerText.Trim.ToUpper
            If s.Length > 27 Then
                s = s.Substring(0, 27)
            End If
            s = s.PadRight(27, " "c)
            myStrBuff.Insert(10, s)

            'blank
            myStrBuff.Remove(37, 86)
            myStrBuff.Insert(37, New String(" "c, 86))

            'benefit year
            myStrBuff.Remove(123, 2)
            myStrBuff.Insert(123, "31")

            'blank
            myStrBuff.Remove(125, 2)
            myStrBuff.Insert(125, New String(" "c, 2))

            'Quarter
            myStrBuff.Remove(127, 4)
            periodEndDate = CDate(myReportXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)

            s = Format(periodEndDate, "MMyy")
            myStrBuff.Insert(127, s)

            'Reported Wage for current local
            myStrBuff.Remove(131, 9)
            s = myEmployeeNode.SelectSingleNode("UIWages").InnerText
            s = s.Replace(".", "").PadLeft(9, PadChar)
            myStrBuff.Insert(131, s)

            'blanks
            myStrBuff.Remove(140, 42)
            myStrBuff.Insert(140, New String(" "c, 42))

            'employer state
            myStrBuff.Remove(182, 2)
            myStrBuff.Insert(182, "NE")

            'blanks
            myStrBuff.Remove(184, 2)
            myStrBuff.Insert(184, New String(" "c, 91))

            Return myStrBuff

        End Function

        Private Function BuildStateTotalRecord(ByVal myXML As Xml.XmlDocument) As System.Text.StringBuilder

            Dim myStrBuff As System.Text.StringBuilder
            Dim s As String
            myStrBuff = BuildTotalRecord(myXML)

            'no. of employees
            myStrBuff.Remove(1, 7)
            s = myXML.SelectSingleNode("//WageList/Employees").InnerText
            s = s.PadLeft(7, PadChar)
            myStrBuff.Insert(1, s)

            'blanks
            myStrBuff.Remove(8, 26)
            myStrBuff.Insert(8, New String(" "c, 26))

            'totals for all employees
            myStrBuff.Remove(34, 13)
            s = myXML.SelectSingleNode("//WageList/UIWages").InnerText
            s = s.Replace(".", "").PadLeft(13, PadChar)
            myStrBuff.Insert(34, s)

            'blanks
            myStrBuff.Remove(47, 228)
            myStrBuff.Insert(47, New String(" "c, 228))

            Return myStrBuff

        End Function

#End Region

    End Class


End Namespace

#End Region
