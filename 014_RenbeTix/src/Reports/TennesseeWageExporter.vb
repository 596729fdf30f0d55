Imports System.Xml

Namespace Reports
''' <summary>
''' Writes the Tennessee file in this order: one transmitter record, then for each company a company
''' record, its employee records and a total record, then one final record. All are derived from
''' generic records of the base class.
''' </summary>
Friend Class TennesseeWageExporter : Inherits MagneticMediaReport

    '********************************************************************************
    '*                 CLASS:  TennesseeWageExporter                                *
    '*
    '* DESCRIPTION:  TN
    '*
    '********************************************************************************


    '--------------------------------------------------------------------------------
    '   CLASS VARIABLES:
    '--------------------------------------------------------------------------------
    Private Shared msExchangeAbbrev As String = "TN UI "

    Friend Sub New()
        MyBase.New()
        ReportCode = msExchangeAbbrev
        RecordLength = 275  'record length
    End Sub
    Friend Shared Function GetFileName() As String
        Return "UIWAGE.TXT"
    End Function
    Friend Shared Function GetStatePrefix() As String
        Return msExchangeAbbrev
    End Function
    Friend Sub WriteWageReport(ByVal iCoID As Integer, ByVal oXML As XmlDocument)

        Dim oOurXML As XmlDocument = Nothing
        Dim oEmpNode As XmlNode
        Dim oW2XML As TnLb0456Report
        Dim liCoID As RenbeTix.Support.cEnum.OpenCoResults
        Dim li_baseLoop As Integer
        Dim li_ptr As Integer

        InitializeReport(oXML)
        Try
            If OpenOutputFile() Then
                ' The transmitter record must be written once, before any company.
                WriteRecord(fs_TransmitterMB())

                For li_baseLoop = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(li_baseLoop) = iCoID Then
                        '------------------------------------------------
                        'Build the W2 PR Info in xml format
                        'If this is a parent company process the data from the file
                        'Otherwise get the data and do it from scratch
                        '-----------------------------------------------
                        oOurXML = oXML
                    Else
                        liCoID = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.DataExchange, CompanyIds(li_baseLoop), "")
                        If liCoID = RenbeTix.Support.cEnum.OpenCoResults.Success Or _
                           liCoID = RenbeTix.Support.cEnum.OpenCoResults.AlreadyOpen Then
                            oW2XML = New TnLb0456Report
                            oW2XML.SetDates(PeriodStart, PeriodEnd)
                            oW2XML.BuildXml()
                            oOurXML = oW2XML.RpXML
                        Else
                            Continue For
                        End If
                    End If

                    ReportLogger.AddItem("")
                    ReportLogger.AddItem(oOurXML.SelectSingleNode("//Company/Name").InnerText)
                    WriteRecord(fs_StateUI(oOurXML))
                    TotalCompanies += 1
                    ReservedCounter = 0

                    For li_ptr = 1 To CInt(oOurXML.SelectSingleNode("//WageList/LastPage").InnerText)
                        For Each oEmpNode In oOurXML.SelectNodes("//Page[@Number=" & li_ptr & "]/Employee")
                            WriteRecord(fs_Individuals(oOurXML, oEmpNode))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next oEmpNode
                    Next
                    WriteRecord(fs_Totals(oOurXML))
                    ReportLogger.AddItem("Total S Records (Employees): " & ReservedCounter)
                Next
                ' Built from the XML of the last company processed.
                WriteRecord(fs_Transmitter(oOurXML))

            End If

        Finally
            CloseFile(iCoID, True)
        End Try

    End Sub
    Private Function fs_TransmitterMB() As System.Text.StringBuilder
        fs_TransmitterMB = BuildTransmitterRecord()
        ' Offsets 229-241 become 13 X characters. The next field takes the run's current date as
        ' six digits, MMddyy.
        fs_TransmitterMB.Remove(229, 13)
        fs_TransmitterMB.Insert(229, New String("X"c, 13))
        fs_TransmitterMB.Remove(242, 8)
        fs_TransmitterMB.Insert(242, Format(Now, "MMddyy"))
    End Function
    Private Function fs_StateUI(ByVal oXML As XmlDocument) As System.Text.StringBuilder
        '-------------------------------------------------------------------------------------
        'The CO State account UI record
        '-------------------------------------------------------------------------------------
        Dim sTmpValue As String = ""
        fs_StateUI = BuildCompanyRecord(oXML)

        ' Equal Remove/Insert counts keep every later column where the generic record put it.
        fs_StateUI.Remove(159, 1)
        fs_StateUI.Insert(159, " ")
        '#) Add the record indicator
        fs_StateUI.Remove(160, 2)
        fs_StateUI.Insert(160, "25")
        'State Account Number
        fs_StateUI.Remove(172, 15)
        ' Dashes, slashes and spaces are removed, then the number is padded right to 15. A longer
        ' number is not cut.
        sTmpValue = oXML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "").Replace("/", "")
        sTmpValue = sTmpValue.Replace(" ", "").PadRight(15, " "c)
        fs_StateUI.Insert(172, sTmpValue) '7 - Employer's State Account Number 

        '8 - Filler - State Code / Report Period / Employer Name
        fs_StateUI.Remove(189, 86)
        fs_StateUI.Insert(189, New String(" "c, 86))

    End Function

    Private Function fs_Individuals(ByVal oXML As XmlDocument, ByVal oEmployee As XmlNode) As System.Text.StringBuilder
        '-------------------------------------------------------------------------------------
        'Add the Individual Record
        '-------------------------------------------------------------------------------------
        Dim sTmpValue As String
        'The S record is slightly different than the generic definition so the generic
        'record can't be used directly. The customized S record will call the generic and then change the
        'individual fields on it.
        fs_Individuals = BuildEmployeeRecord(oXML, oEmployee)

        '4 - Weeks
        fs_Individuals.Remove(49, 14)
        ' All 14 characters of this field are refilled with has, the same count that was removed.
        fs_Individuals.Insert(49, New String(PadChar, 14))
        '5 - All Wages
        fs_Individuals.Remove(63, 14)
        sTmpValue = oEmployee.SelectSingleNode("UIWages").InnerText
        ' With a period separator, 1234.56 becomes 00000000123456. The excess and taxable wages
        ' below follow the same 14-digit rule.
        sTmpValue = sTmpValue.Replace(DecimalSeparator, "").PadLeft(14, "0"c)
        fs_Individuals.Insert(63, sTmpValue)
        '6 - Excess Wages
        fs_Individuals.Remove(77, 14)
        sTmpValue = oEmployee.SelectSingleNode("UIExcessWages").InnerText
        sTmpValue = sTmpValue.Replace(DecimalSeparator, "").PadLeft(14, "0"c)
        fs_Individuals.Insert(77, sTmpValue)
        '7 - Taxable Wages
        fs_Individuals.Remove(91, 14)
        sTmpValue = oEmployee.SelectSingleNode("UITaxableWages").InnerText
        sTmpValue = sTmpValue.Replace(DecimalSeparator, "").PadLeft(14, "0"c)
        fs_Individuals.Insert(91, sTmpValue)
        '8 - State Account Number
        fs_Individuals.Remove(146, 15)
        sTmpValue = oXML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "").Replace("/", "")
        sTmpValue = sTmpValue.Replace(" ", "").PadRight(15, " "c)
        fs_Individuals.Insert(146, sTmpValue) '8 - Employer's State Account Number 

        '9 - Month 1 Code
        fs_Individuals.Remove(211, 1)
        ' Each month code must be exactly one character. An empty or longer value moves the fields
        ' after it.
        sTmpValue = oEmployee.SelectSingleNode("Month1").InnerText
        fs_Individuals.Insert(211, sTmpValue)
        '10 - Month 2 Code
        fs_Individuals.Remove(212, 1)
        sTmpValue = oEmployee.SelectSingleNode("Month2").InnerText
        fs_Individuals.Insert(212, sTmpValue)
        '11 - Month 3 Code
        fs_Individuals.Remove(213, 1)
        sTmpValue = oEmployee.SelectSingleNode("Month3").InnerText
        fs_Individuals.Insert(213, sTmpValue)
        '12 - Filler
        fs_Individuals.Remove(214, 61)
        fs_Individuals.Insert(214, New String(" "c, 61))

    End Function

    Private Function fs_Totals(ByVal oXML As XmlDocument) As System.Text.StringBuilder
        '-------------------------------------------------------------------------------------
        'The Company Total Record
        '-------------------------------------------------------------------------------------
        Dim sTmpValue As String
        ' Fills the per-company total record. ReservedTotalA-C, ControlTotal and ReservedIndexA-C
        ' are added to for every company and never reset here, so they hold running sums over the
        ' whole file.
        fs_Totals = BuildTotalRecord(oXML)
        '1. Number of People (7 characters)
        fs_Totals.Remove(1, 7)
        ' The people count comes from WageList/Employees, not from the ReservedCounter tally of
        ' written records.
        sTmpValue = oXML.SelectSingleNode("//WageList/Employees").InnerText
        sTmpValue = sTmpValue.PadLeft(7, PadChar)
        fs_Totals.Insert(1, sTmpValue)
        'Amounts are written without the decimal separator
        '2. Total of All State UI Wages Paid in the Quarter          (14 characters)
        '   Field Type:   Numeric.  Right justified.  Pad left with zeros 
        fs_Totals.Remove(26, 14)
        sTmpValue = oXML.SelectSingleNode("//WageList/UIWages").InnerText
        sTmpValue = sTmpValue.Replace(DecimalSeparator, "").PadLeft(14, PadChar)
        fs_Totals.Insert(26, sTmpValue)
        ' CLng parses the padded field, so it must hold digits only. Otherwise the conversion
        ' throws.
        ReservedTotalA += CLng(sTmpValue)

        '3. Total of All State UI Excess Wages Paid in the Quarter          (14 characters)
        '   Field Type:   Numeric.  Right justified.  Pad left with zeros        
        fs_Totals.Remove(40, 14)
        sTmpValue = oXML.SelectSingleNode("//WageList/UIExcessWages").InnerText
        sTmpValue = sTmpValue.Replace(DecimalSeparator, "").PadLeft(14, PadChar)
        fs_Totals.Insert(40, sTmpValue)
        ReservedTotalB += CLng(sTmpValue)

        '4. Total of All State UI Taxable Wages Paid in the Quarter          (14 characters)
        '   Field Type:   Numeric.  Right justified.  Pad left with zeros        
        fs_Totals.Remove(54, 14)
        sTmpValue = oXML.SelectSingleNode("//WageList/UITaxableWages").InnerText
        sTmpValue = sTmpValue.Replace(DecimalSeparator, "").PadLeft(14, PadChar)
        fs_Totals.Insert(54, sTmpValue)
        ReservedTotalC += CLng(sTmpValue)

        '5. Contribution Rate                                       (6 characters)
        fs_Totals.Remove(81, 6)
        ' The rate is a percentage: 2.7 / 100 = 0.027, formatted as ".02700", six characters
        ' including the point. A rate of 100 or more gives seven or more characters, and PadRight
        ' never shortens.
        sTmpValue = Format(CDbl(oXML.SelectSingleNode("//UIData/UI_Rate").InnerText) / 100, ".00000").ToString
        fs_Totals.Insert(81, sTmpValue.PadRight(6, PadChar)) '5 - Contribution Rate

        '6. Amount of Contributions Due                                       (13 characters)
        fs_Totals.Remove(87, 13)
        sTmpValue = oXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
        sTmpValue = sTmpValue.Replace(DecimalSeparator, "").PadLeft(13, PadChar)
        fs_Totals.Insert(87, sTmpValue) '6 - Tax due
        '7. Filler                                       (11 characters)
        fs_Totals.Remove(100, 11)
        fs_Totals.Insert(100, New String(" "c, 11))
        '8. Interest                                       (11 characters)
        fs_Totals.Remove(111, 11)
        sTmpValue = oXML.SelectSingleNode("//UIData/UI_Interest").InnerText.Replace(DecimalSeparator, "")
        fs_Totals.Insert(111, sTmpValue.PadLeft(11, PadChar))
        '9. Penalty                                       (11 characters)
        fs_Totals.Remove(122, 11)
        sTmpValue = oXML.SelectSingleNode("//UIData/UI_Penalty").InnerText.Replace(DecimalSeparator, "")
        fs_Totals.Insert(122, sTmpValue.PadLeft(11, PadChar))
        '10. Filler                                       (11 characters)
        fs_Totals.Remove(133, 11)
        fs_Totals.Insert(133, New String(" "c, 11))

        '11. JSF Rate                                       (4 characters)
        '   Decimal Implied, no decimal point.
        fs_Totals.Remove(144, 4)
        ' Here the point is dropped: 0.15 / 100 = 0.0015, formatted ".0015", written "0015", four
        ' digits with the decimal implied.
        sTmpValue = Format(CDbl(oXML.SelectSingleNode("//UIData/UI_JobSkillsFeeRate").InnerText) / 100, ".0000").ToString
        sTmpValue = sTmpValue.Replace(".", "")
        fs_Totals.Insert(144, sTmpValue.PadRight(4, PadChar)) '11 - JSF Rate

        '12. JSF Tax Due                                       (11 characters)
        fs_Totals.Remove(148, 11)
        sTmpValue = oXML.SelectSingleNode("//UIData/UI_JobSkillsFeeTaxDue").InnerText
        sTmpValue = sTmpValue.Replace(DecimalSeparator, "").PadLeft(11, PadChar)
        fs_Totals.Insert(148, sTmpValue) '12 - JSF tax due
        '13. Filler                                       (4 characters)
        fs_Totals.Remove(159, 4)
        fs_Totals.Insert(159, New String(" "c, 4))
        '14. JSF Interest                                       (11 characters)
        fs_Totals.Remove(163, 11)
        sTmpValue = oXML.SelectSingleNode("//UIData/UI_JSFInterest").InnerText
        sTmpValue = sTmpValue.Replace(DecimalSeparator, "").PadLeft(11, PadChar)
        fs_Totals.Insert(163, sTmpValue)

        '15. Total Remittance                                     (11 characters)
        fs_Totals.Remove(174, 11)
        sTmpValue = oXML.SelectSingleNode("//UIData/UI_Remittance").InnerText.Replace(DecimalSeparator, "")
        sTmpValue = sTmpValue.Replace(DecimalSeparator, "").PadLeft(11, PadChar)
        fs_Totals.Insert(174, sTmpValue)
        ' ControlTotal sums the remittance of every company in the file.
        ControlTotal += CLng(sTmpValue)
        '16. Filler 41 chars
        fs_Totals.Remove(185, 41)
        fs_Totals.Insert(185, New String(" "c, 41))
        '17. Month 1 Wage Earner Count                        (7 characters)
        fs_Totals.Remove(226, 7)
        ' Each month count must be an integer, because CInt adds it to the running ReservedIndex
        ' total.
        sTmpValue = oXML.SelectSingleNode("//EmployeeCount/Month1").InnerText.PadLeft(7, PadChar)
        fs_Totals.Insert(226, sTmpValue)
        ReservedIndexA += CInt(sTmpValue)
        '18. Month 2 Wage Earner Count                        (7 characters)
        fs_Totals.Remove(233, 7)
        sTmpValue = oXML.SelectSingleNode("//EmployeeCount/Month2").InnerText.PadLeft(7, PadChar)
        fs_Totals.Insert(233, sTmpValue)
        ReservedIndexB += CInt(sTmpValue)

        '19. Month 3 Wage Earner Count                        (7 characters)
        fs_Totals.Remove(240, 7)
        sTmpValue = oXML.SelectSingleNode("//EmployeeCount/Month3").InnerText.PadLeft(7, PadChar)
        fs_Totals.Insert(240, sTmpValue)
        ReservedIndexC += CInt(sTmpValue)

        '20. Filler
        fs_Totals.Remove(247, 61)
        fs_Totals.Insert(247, New String(" "c, 28))

    End Function

    Private Function fs_Transmitter(ByVal oXML As XmlDocument) As System.Text.StringBuilder

        '-------------------------------------------------------------------------------------
        'The Transmit Company Total Record
        '-------------------------------------------------------------------------------------
        fs_Transmitter = BuildFinalRecord(oXML)
        fs_Transmitter.Remove(2, 274)
        fs_Transmitter.Insert(2, New String(" "c, 274))

    End Function
End Class
End Namespace
