' Writes a 275-character UI wage file with nested records. A transmitter record and a file header
' come first. Each company then gets an employer record, one employee record per Employee node and
' an employer total record, and one file total record comes last. Print_UISE_R feeds running sums
' (ReservedTotalA to C, ReservedIndexA to C and PeriodTotal) that Print_UISE_Last and the
' ControlTotal step read, so every company's total record is built before the final record. Each
' builder starts from a shared MagneticMediaReport layout and overwrites positions with paired
' Remove and Insert calls.
Option Explicit On
Option Strict On

Namespace Reports
Friend Class MissouriUiWageReport : Inherits MagneticMediaReport

#Region " Universal Magnetic Media - State Electronic"
    Private Shared mStatePrefix As String = "MO UI "

    Friend Sub New()
        ReportCode = mStatePrefix
        RecordLength = 275
    End Sub

    Friend Shared Function GetFileName() As String
        Return ("UIWAGE.TXT")
    End Function

    Friend Shared Function GetStatePrefix() As String
        Return (mStatePrefix)
    End Function
#End Region

#Region " Report Format"
    ''' <summary>
    ''' Sum of UI_TotalAmountDue over every total record this instance builds. It is private to this
    ''' class and only ever added to, so a second WriteReport call on the same instance would start
    ''' from the first run's sum.
    ''' </summary>
    Dim PeriodTotal As Decimal = 0
    Friend Sub WriteReport(ByVal hTransID As Integer, ByVal oXML As Xml.XmlDocument)
        Dim lLast As Integer
        Dim oXML_e As Xml.XmlDocument = Nothing
        Dim oXMLempl As Xml.XmlNode

        ' Process Each Company
        Dim sAmount As String = ""
        InitializeReport(oXML)
        Try
            If OpenOutputFile() = True Then
                ' Output Transmitter
                WriteRecord(Print_UISE_1(oXML))
                WriteRecord(BuildFileHeaderRecordB())

                ' Output each contained company
                Dim eFound As RenbeTix.Support.cEnum.OpenCoResults
                For lLast = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(lLast) = hTransID Then
                        ' The hTransID company reuses the passed document; other companies are
                        ' rebuilt through MissouriModesReport, and any that fail to open are
                        ' skipped and add nothing to the sums.
                        oXML_e = oXML
                    Else
                        eFound = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.MagneticMedia, CompanyIds(lLast), "")
                        If eFound = RenbeTix.Support.cEnum.OpenCoResults.OpenCoMissing Or eFound = RenbeTix.Support.cEnum.OpenCoResults.OpenCoOK Then
                            Dim oWork As New MissouriModesReport
                            oWork.SetDates(PeriodStart, PeriodEnd)
                            oWork.BuildMoReport()
                            oXML_e = oWork.RpXML
                        Else
                            Continue For
                        End If
                    End If
                    ReportLogger.WriteLine("")
                    ReportLogger.WriteLine(oXML_e.SelectSingleNode("//Company/Name").InnerText)

                    ' Employer Record
                    WriteRecord(Print_UISE_2(oXML_e))

                    TotalCompanies += 1
                    ReservedCounter = 0
                    Dim liLast As Integer
                    ' Employee records for a company are followed by its total record, which adds
                    ' that company's figures to the file-wide sums before the next company starts.
                    For liLast = 1 To CInt(oXML_e.SelectSingleNode("//WageList/LastPage").InnerText)
                        For Each oXMLempl In oXML_e.SelectNodes("//Page[@Number=" & liLast & "]/Employee")
                            WriteRecord(Print_UISE_S(oXML_e, oXMLempl))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next
                    ' Output end of Employer
                    WriteRecord(Print_UISE_R(oXML_e))
                    ReportLogger.WriteLine("Total S Records (Employees): " & ReservedCounter)
                Next

                ' Output end of Transmitter
                WriteRecord(Print_UISE_Last(oXML_e))
            End If

            ' Runs even when the output did not open, giving 0. PeriodTotal becomes cents: 1234.5
            ' formats as '1234.50' and becomes 123450.
            sAmount = Format(PeriodTotal, "0.00")
            sAmount = sAmount.Replace(".", "")
            ControlTotal = CLng(sAmount)

        Finally
            ' Closes the output on every path; ControlTotal has been set before this only when
            ' nothing above threw.
            CloseFile(hTransID, True)
        End Try
    End Sub

    Private Function Print_UISE_1(ByVal oXML As Xml.XmlDocument) As System.Text.StringBuilder
        Dim oSubbox As System.Text.StringBuilder
        Dim sStr As String

        oSubbox = BuildTransmitterRecord()
        oSubbox.Remove(207, 6)
        ' The six-character authorization comes from the transmitter settings. When that is empty,
        ' the first six characters of the dash-stripped UI account are used, padded right with
        ' blanks.
        sStr = RenbeTix.cMM_XX_Transmitter.GetMoAuthorization()
        If sStr = "" Then
            sStr = oXML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "")
            If sStr.Length > 6 Then
                sStr = sStr.Substring(0, 6)
            End If
            sStr = sStr.PadRight(6, " "c)
        End If
        If sStr = "" Then
            sStr = New String(" "c, 6)
        End If
        oSubbox.Insert(207, sStr)

        oSubbox.Remove(229, 13)
        ' The amount due is written as 13 digits without the decimal separator, left-padded with
        ' PadChar.
        sStr = oXML.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText
        sStr = sStr.Replace(CStr(DecimalSeparator), "").PadLeft(13, PadChar)
        oSubbox.Insert(229, sStr)

        Return (oSubbox)
    End Function

    Private Function Print_UISE_2(ByVal oXML As Xml.XmlDocument) As System.Text.StringBuilder
        Dim oSubbox As System.Text.StringBuilder
        Dim sStr As String

        oSubbox = BuildCompanyRecord(oXML)
        oSubbox.Remove(148, 5)
        ' ExtractPart(5) and ExtractPart(4) supply two pieces of the postal code, and each is
        ' padded right to 5. A four-character second piece gets a leading dash, so '1234' becomes
        ' '-1234'.
        sStr = ExtractPart(5, oXML.SelectSingleNode("//Company/PostalCode").InnerText)
        sStr = sStr.PadRight(5, " "c)
        oSubbox.Insert(148, sStr)
        oSubbox.Remove(153, 5)
        sStr = ExtractPart(4, oXML.SelectSingleNode("//Company/PostalCode").InnerText)
        If sStr.Length = 4 Then
            sStr = "-" & sStr
        End If
        sStr = sStr.PadRight(5, " "c)
        oSubbox.Insert(153, sStr)

        oSubbox.Remove(162, 4)
        ' The establishment number is a saved default setting for this report type, upper-cased
        ' and padded to 4; an unset value gives four blanks.
        sStr = ReportPrinterBase.ReadDefaultSetting(RenbeTix.Support.cEnum.RpIdentifier.MoUiWageReport, "Establishment Number", "").ToUpper
        sStr = sStr.PadRight(4, " "c)
        oSubbox.Insert(162, sStr)

        oSubbox.Remove(172, 15)
        ' The account has dashes and spaces removed and is padded right to 15, the same treatment
        ' as the employee record's account field at 146.
        sStr = oXML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "")
        sStr = sStr.Replace(" ", "")
        sStr = sStr.PadRight(15, " "c)
        oSubbox.Insert(172, sStr)

        oSubbox.Remove(208, 30)
        ' The contact name is upper-cased and padded right to 30; a longer name is inserted whole.
        sStr = oXML.SelectSingleNode("//Contact/Name").InnerText.ToUpper.PadRight(30, " "c)
        oSubbox.Insert(208, sStr)

        oSubbox.Remove(238, 10)
        ' Parentheses, spaces and dashes are removed, so '(555) 010-2000' becomes '5550102000'
        ' before padding to 10.
        sStr = oXML.SelectSingleNode("//Contact/Phone").InnerText.Replace("(", "")
        sStr = sStr.Replace(")", "")
        sStr = sStr.Replace(" ", "")
        sStr = sStr.Replace("-", "").PadRight(10, " "c)
        oSubbox.Insert(238, sStr)

        oSubbox.Remove(248, 4)
        oSubbox.Insert(248, "    ")

        Return (oSubbox)
    End Function

    Private Function Print_UISE_S(ByVal oXML As Xml.XmlDocument, ByVal oEmp As Xml.XmlNode) As System.Text.StringBuilder
        Dim oSubbox As System.Text.StringBuilder
        Dim sWork As String, dtVariable As DateTime

        oSubbox = BuildEmployeeRecord(oXML, oEmp)
        ' The same UIWages value fills positions 49 and 63, each as 14 cents digits; excess and
        ' taxable wages follow at 77 and 91.
        oSubbox.Remove(49, 14)
        sWork = oEmp.SelectSingleNode("UIWages").InnerText
        sWork = sWork.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
        oSubbox.Insert(49, sWork)

        oSubbox.Remove(63, 14)
        sWork = oEmp.SelectSingleNode("UIWages").InnerText
        sWork = sWork.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
        oSubbox.Insert(63, sWork)

        oSubbox.Remove(77, 14)
        sWork = oEmp.SelectSingleNode("UIExcessWages").InnerText
        sWork = sWork.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
        oSubbox.Insert(77, sWork)

        oSubbox.Remove(91, 14)
        sWork = oEmp.SelectSingleNode("UITaxableWages").InnerText
        sWork = sWork.Replace(CStr(DecimalSeparator), "").PadLeft(14, PadChar)
        oSubbox.Insert(91, sWork)

        oSubbox.Remove(105, 24)
        ' Filler here and at 176 is filled with PadChar rather than blanks.
        oSubbox.Insert(105, New String(PadChar, 24))

        oSubbox.Remove(129, 2)
        ' Weeks and hours are left-padded to 2 and 3 characters.
        sWork = oEmp.SelectSingleNode("Weeks").InnerText.PadLeft(2, PadChar)
        oSubbox.Insert(129, sWork)

        oSubbox.Remove(131, 3)
        sWork = oEmp.SelectSingleNode("Hours").InnerText.PadLeft(3, PadChar)
        oSubbox.Insert(131, sWork)

        oSubbox.Remove(146, 15)
        sWork = oXML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "")
        sWork = sWork.Replace(" ", "")
        sWork = sWork.PadRight(15, " "c)
        oSubbox.Insert(146, sWork)

        oSubbox.Remove(161, 4)
        oSubbox.Insert(161, "0000")

        oSubbox.Remove(176, 28)
        oSubbox.Insert(176, New String(PadChar, 28))

        ' Positions 208 and 209 are fixed to '0', position 210 keeps the base layout's value, and
        ' 211 to 213 receive the Month1 to Month3 values.
        oSubbox.Remove(208, 1)
        oSubbox.Insert(208, "0")
        oSubbox.Remove(209, 1)
        oSubbox.Insert(209, "0")
        oSubbox.Remove(211, 1)
        sWork = oEmp.SelectSingleNode("Month1").InnerText
        oSubbox.Insert(211, sWork)
        oSubbox.Remove(212, 1)
        sWork = oEmp.SelectSingleNode("Month2").InnerText
        oSubbox.Insert(212, sWork)
        oSubbox.Remove(213, 1)
        sWork = oEmp.SelectSingleNode("Month3").InnerText
        oSubbox.Insert(213, sWork)

        oSubbox.Remove(220, 6)
        ' The date 1/1/1753 acts as the no-date value and becomes six PadChar. Any other date is
        ' written as a two-digit month followed by the four-digit year, so a March date gives '03'
        ' and then the year. Text that CDate cannot read throws.
        dtVariable = CDate(oEmp.SelectSingleNode("DateHired").InnerText)
        If dtVariable = #1/1/1753# Then
            sWork = New String(PadChar, 6)
        Else
            sWork = Format(dtVariable, "MMyyyy")
        End If
        oSubbox.Insert(220, sWork)

        oSubbox.Remove(226, 6)
        ' The termination date follows the same rule as the hire date above.
        dtVariable = CDate(oEmp.SelectSingleNode("DateTerminated").InnerText)
        If dtVariable = #1/1/1753# Then
            sWork = New String(PadChar, 6)
        Else
            sWork = Format(dtVariable, "MMyyyy")
        End If
        oSubbox.Insert(226, sWork)

        oSubbox.Remove(232, 1)
        oSubbox.Insert(232, "0")
        Return (oSubbox)
    End Function

    Private Function Print_UISE_R(ByVal oXML As Xml.XmlDocument) As System.Text.StringBuilder
        Dim oSubbox As System.Text.StringBuilder
        Dim sWork As String

        oSubbox = BuildTotalRecord(oXML)
        oSubbox.Remove(1, 7)
        ' The employee count from WageList is left-padded to 7.
        sWork = oXML.SelectSingleNode("//WageList/Employees").InnerText
        sWork = sWork.PadLeft(7, PadChar)
        oSubbox.Insert(1, sWork)

        oSubbox.Remove(12, 14)

        oSubbox.Insert(12, New String(PadChar, 14))
        oSubbox.Remove(26, 14)
        sWork = oXML.SelectSingleNode("//WageList/UIWages").InnerText
        sWork = sWork.Replace(".", "").PadLeft(14, PadChar)
        oSubbox.Insert(26, sWork)
        ' Wages go in as cents, and the same padded text is added to ReservedTotalA. Excess and
        ' taxable wages feed ReservedTotalB and ReservedTotalC the same way, for Print_UISE_Last.
        ReservedTotalA += CLng(sWork)

        oSubbox.Remove(40, 14)
        sWork = oXML.SelectSingleNode("//WageList/UIExcessWages").InnerText
        sWork = sWork.Replace(".", "").PadLeft(14, PadChar)
        oSubbox.Insert(40, sWork)
        ReservedTotalB += CLng(sWork)

        oSubbox.Remove(54, 14)
        sWork = oXML.SelectSingleNode("//WageList/UITaxableWages").InnerText
        sWork = sWork.Replace(".", "").PadLeft(14, PadChar)
        oSubbox.Insert(54, sWork)
        ReservedTotalC += CLng(sWork)

        oSubbox.Remove(68, 13)
        oSubbox.Insert(68, New String(PadChar, 13))
        oSubbox.Remove(81, 6)
        sWork = oXML.SelectSingleNode("//UIData/UI_Rate").InnerText
        ' UI_Rate is multiplied by 0.01 and written in six characters, so 2.7 becomes 0.027 and
        ' formats as '.02700'.
        sWork = Format(CDbl(sWork) * 0.01, ".00000")
        oSubbox.Insert(81, sWork)

        oSubbox.Remove(87, 13)
        sWork = oXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
        sWork = sWork.Replace(".", "").PadLeft(13, PadChar)

        oSubbox.Insert(87, sWork)

        oSubbox.Remove(100, 11)
        sWork = oXML.SelectSingleNode("//UIData/UI_Outstanding").InnerText
        ' A positive outstanding balance goes here; zero or a negative balance writes '000' padded
        ' instead. A negative balance is written as its absolute value at 133, so -25.00 gives
        ' '2500' there.
        If CDec(sWork) > 0 Then
            sWork = sWork.Replace(".", "").PadLeft(11, PadChar)
        Else
            sWork = "0.00".Replace(".", "").PadLeft(11, PadChar)
        End If
        oSubbox.Insert(100, sWork)

        oSubbox.Remove(111, 11)
        sWork = oXML.SelectSingleNode("//UIData/UI_Interest").InnerText
        ' Interest, penalty, assessment and adjustment are each written as 11 cents digits with
        ' the point removed.
        sWork = sWork.Replace(".", "").PadLeft(11, PadChar)
        oSubbox.Insert(111, sWork)

        oSubbox.Remove(122, 11)
        sWork = oXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
        sWork = sWork.Replace(".", "").PadLeft(11, PadChar)
        oSubbox.Insert(122, sWork)

        oSubbox.Remove(133, 11)
        sWork = oXML.SelectSingleNode("//UIData/UI_Outstanding").InnerText
        If CDec(sWork) < 0 Then
            sWork = sWork.Replace("-", "")
            sWork = sWork.Replace(".", "").PadLeft(11, PadChar)
        Else
            sWork = "0.00".Replace(".", "").PadLeft(11, PadChar)
        End If
        oSubbox.Insert(133, sWork)

        oSubbox.Remove(148, 11)
        sWork = oXML.SelectSingleNode("//UIData/UI_Assessment").InnerText
        sWork = sWork.Replace(".", "").PadLeft(11, PadChar)
        oSubbox.Insert(148, sWork)

        oSubbox.Remove(163, 11)
        sWork = oXML.SelectSingleNode("//UIData/UI_Adjustment").InnerText
        sWork = sWork.Replace(".", "").PadLeft(11, PadChar)
        oSubbox.Insert(163, sWork)

        oSubbox.Remove(174, 11)
        sWork = oXML.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText
        sWork = sWork.Replace(".", "").PadLeft(11, PadChar)
        oSubbox.Insert(174, sWork)

        oSubbox.Remove(185, 13)
        sWork = oXML.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText
        ' The amount due is written twice, 11 wide at 174 and 13 wide here. Only this copy adds to
        ' PeriodTotal, which WriteReport turns into ControlTotal.
        PeriodTotal += CDec(sWork)
        sWork = sWork.Replace(".", "").PadLeft(13, PadChar)
        oSubbox.Insert(185, sWork)

        oSubbox.Remove(226, 7)
        sWork = oXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
        sWork = sWork.PadLeft(7, PadChar)
        oSubbox.Insert(226, sWork)
        ' The monthly employee counts are written 7 wide and summed into ReservedIndexA to C for
        ' the final record.
        ReservedIndexA += CInt(sWork)

        oSubbox.Remove(233, 7)
        sWork = oXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
        sWork = sWork.PadLeft(7, PadChar)
        oSubbox.Insert(233, sWork)
        ReservedIndexB += CInt(sWork)

        oSubbox.Remove(240, 7)
        sWork = oXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
        sWork = sWork.PadLeft(7, PadChar)
        oSubbox.Insert(240, sWork)
        ReservedIndexC += CInt(sWork)

        Return (oSubbox)
    End Function

    Private Function Print_UISE_Last(ByVal oXML As Xml.XmlDocument) As System.Text.StringBuilder
        Dim oSubbox As System.Text.StringBuilder
        Dim sWork As String

        oSubbox = BuildFinalRecord(oXML)
        ' Fills only the counters and sums built up by WriteReport and Print_UISE_R; the passed
        ' document, the last company processed, goes only to BuildFinalRecord.
        oSubbox.Remove(1, 10)
        sWork = CStr(TotalEmployees).PadLeft(10, PadChar)
        oSubbox.Insert(1, sWork)

        oSubbox.Remove(11, 10)
        sWork = CStr(TotalCompanies).PadLeft(10, PadChar)
        oSubbox.Insert(11, sWork)

        oSubbox.Remove(25, 15)
        oSubbox.Insert(25, New String(PadChar, 15))

        oSubbox.Remove(40, 15)
        ' Totals A to C are cents sums across companies, each written 15 wide; two companies with
        ' 123456 and 5000 cents give 128456.
        sWork = CStr(ReservedTotalA).PadLeft(15, PadChar)
        oSubbox.Insert(40, sWork)

        oSubbox.Remove(55, 15)
        sWork = CStr(ReservedTotalB).PadLeft(15, PadChar)
        oSubbox.Insert(55, sWork)

        oSubbox.Remove(70, 15)
        sWork = CStr(ReservedTotalC).PadLeft(15, PadChar)
        oSubbox.Insert(70, sWork)

        oSubbox.Remove(115, 8)
        ' The index sums are the monthly employee counts totalled over all companies, written 8
        ' wide at 115, 123 and 131.
        sWork = CStr(ReservedIndexA).PadLeft(8, PadChar)
        oSubbox.Insert(115, sWork)

        oSubbox.Remove(123, 8)
        sWork = CStr(ReservedIndexB).PadLeft(8, PadChar)
        oSubbox.Insert(123, sWork)

        oSubbox.Remove(131, 8)
        sWork = CStr(ReservedIndexC).PadLeft(8, PadChar)
        oSubbox.Insert(131, sWork)

        Return (oSubbox)
    End Function
#End Region

End Class
End Namespace
