Imports System.Xml

Namespace Reports
''' <summary>
''' Writes the South Dakota file. Each company gets one E record, then one S record per employee, 85
''' characters each. There are no transmitter or total records.
''' </summary>
Friend Class SdEmployerFileExporter : Inherits MagneticMediaReport

    '********************************************************************************
    '*                 CLASS:  SdEmployerFileExporter                               *
    '*
    '* DESCRIPTION:  SD
    '*
    '********************************************************************************


    '--------------------------------------------------------------------------------
    '   FORM SPECIFIC VARIABLES:
    '--------------------------------------------------------------------------------
    Private Shared msExchangeAbbrev As String = "SD UI "

    Friend Sub New()
        MyBase.New()
        ReportCode = msExchangeAbbrev
        RecordLength = 85  'record length

    End Sub
    Friend Shared Function GetFileName() As String
        Return "E_S_FILE.ASC"
    End Function
    Friend Shared Function GetStatePrefix() As String
        Return msExchangeAbbrev
    End Function

    Friend Sub WriteWageReport(ByVal iCoID As Integer, ByVal oXML As XmlDocument)

        Dim oOurXML As XmlDocument = Nothing
        Dim oEmpNode As XmlNode
        Dim oW2XML As SdUid21Report
        Dim liCoID As RenbeTix.Support.cEnum.OpenCoResults
        Dim li_baseLoop As Integer
        Dim li_ptr As Integer

        InitializeReport(oXML)
        Try
            If OpenOutputFile() Then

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
                            oW2XML = New SdUid21Report
                            oW2XML.SetDates(PeriodStart, PeriodEnd)
                            oW2XML.BuildXml()
                            oOurXML = oW2XML.RpXML
                        Else
                            Continue For
                        End If
                    End If

                    ReportLogger.AddItem("")
                    ReportLogger.AddItem(oOurXML.SelectSingleNode("//Company/Name").InnerText)
                    WriteRecord(BuildCompanyRecord13(oOurXML))
                    TotalCompanies += 1
                    ReservedCounter = 0

                    For li_ptr = 1 To CInt(oOurXML.SelectSingleNode("//WageList/LastPage").InnerText)
                        For Each oEmpNode In oOurXML.SelectNodes("//Page[@Number=" & li_ptr & "]/Employee")
                            WriteRecord(fs_Individuals(oOurXML, oEmpNode))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next oEmpNode
                    Next
                    ' Logs the S record count for this company only, because ReservedCounter is reset
                    ' per company.
                    ReportLogger.AddItem("Total S Records (Employees): " & ReservedCounter)
                Next

            End If

        Finally
            CloseFile(iCoID, False)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the E record. Each Insert pushes the 85 starting blanks further right, so the final
    ''' Length = 85 cuts them off and leaves only the inserted fields. The columns line up only
    ''' while every field is inserted at its exact width.
    ''' </summary>
    Protected Function BuildCompanyRecord13(ByVal oXML As XmlDocument) As System.Text.StringBuilder
        '-------------------------------------------------------------------------------------
        'The CO State account UI record - Record E
        '-------------------------------------------------------------------------------------

        BuildCompanyRecord13 = New System.Text.StringBuilder(New String(" "c, 85))
        Dim sTmpValue As String
        '1. Record Indicator                 Position:    1 - 1    (Required)
        '   Length:    1
        '   "E" for the EMPLOYER INFORMATION record.

        BuildCompanyRecord13.Insert(0, "E") '1 - Record Indicator

        '2. Report Period - Quarter Ending Date   Position:    2 - 3    (Required)
        '   (MM)Length:    2
        '   Field Type: Numeric
        sTmpValue = oXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText.Substring(5, 2)
        ' Characters 6-7 of DateEnd are the month when the date is held as yyyy-MM-dd. A shorter
        ' value throws.
        BuildCompanyRecord13.Insert(1, sTmpValue) '2 - Report Period Quarter ending date 

        '3. Report Period - Year   Position:    4 - 5    (Required)
        '   (YY)Length:    2
        '   Field Type: Numeric
        sTmpValue = oXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
        ' Takes the last two digits of a four-digit year. A year under 4 characters throws.
        BuildCompanyRecord13.Insert(3, sTmpValue) '3 - Year  

        '4. Employer's State Account Number    Position:    6 - 11   (Required)
        '   Length:   6.
        '   Field Type: Numeric
        sTmpValue = oXML.SelectSingleNode("//Company/StateAccountUI").InnerText
        ' Dashes, periods and spaces are stripped, and the number is cut to 6 characters. A
        ' shorter result is logged as an error but still written as it is.
        sTmpValue = sTmpValue.Replace("-", "")
        sTmpValue = sTmpValue.Replace(".", "")
        sTmpValue = sTmpValue.Replace(" ", "")
        If sTmpValue.Length > 6 Then sTmpValue = sTmpValue.Substring(0, 6)
        If sTmpValue.Length < 6 Then
            ReportLogger.AddItem("  Error: Company's Account # is missing or invalid.")
        End If
        BuildCompanyRecord13.Insert(5, sTmpValue) '4 - Employer's State Account Number

        '5. Employer's Federal Employer Identification Number      Position:   12 - 20 (Required)
        '   Length:   9.
        '   Field Type: Numeric

        sTmpValue = oXML.SelectSingleNode("//Company/FEIN").InnerText
        ' The FEIN is validated before its dashes are removed.
        If Not IsValidTaxIdPrefix(sTmpValue, False) Then
            ReportLogger.AddItem("  Error: Company's FEIN is missing or invalid.")
        End If
        sTmpValue = sTmpValue.Replace("-", "")
        ' Padding brings a short FEIN up to 9 characters. A longer one is not cut.
        sTmpValue = sTmpValue.PadRight(9, " "c)
        BuildCompanyRecord13.Insert(11, sTmpValue) '5 - Federal Employer ID Number

        '6. Employer's Name     Position:   21 - 55   (Required if reporting individual employee tax and wage information.)
        ' Length:    35.
        ' Field Type: Alphabetic.
        ' Convert all small letters to capital letters.

        sTmpValue = oXML.SelectSingleNode("//Company/Name").InnerText
        ' A blank name is only logged. It is still written as 35 blanks.
        If sTmpValue.Trim.Length = 0 Then
            ReportLogger.AddItem("  Error: Company's name is missing.")
        End If
        ' Padding and then cutting makes the name exactly 35 characters, whatever its input
        ' length.
        sTmpValue = sTmpValue.ToUpper.PadRight(35, " "c)
        If sTmpValue.Length > 35 Then sTmpValue = sTmpValue.Substring(0, 35)
        BuildCompanyRecord13.Insert(20, sTmpValue) '6 - Employer's Name

        '7. Filler     Position:   56 - 73   (Not Used)
        ' Length:    18
        ' Field Type: Blank

        BuildCompanyRecord13.Insert(55, New String(" "c, 18)) '7 - Blank (Filler)

        '8. Employer State Code     Position:   74 - 75   (Required)
        ' Length:    2.
        ' Field Type: Alphabetic.

        sTmpValue = oXML.SelectSingleNode("//TaxState").InnerText
        sTmpValue = Me.GetStateCode(sTmpValue)
        BuildCompanyRecord13.Insert(73, sTmpValue) '8 - Employer's State Code 

        '9. Filler     Position:   76 - 85   (Not Used)
        ' Length:    10
        ' Field Type: Blank


        BuildCompanyRecord13.Insert(75, New String(" "c, 10)) '9 - Blank (Filler)
        ' Drops the 85 starting blanks that the inserts pushed past the last field.
        BuildCompanyRecord13.Length = 85

    End Function

    Private Function fs_Individuals(ByVal oXML As XmlDocument, ByVal oEmployee As XmlNode) As System.Text.StringBuilder
        '-------------------------------------------------------------------------------------
        'Add the Individual Record - Record S
        '-------------------------------------------------------------------------------------
        Dim sTmpValue As String
        Dim sLastFirstMidName As String
        ' Used only in the error message for a missing or invalid SSN, in the form LAST, FIRST M.
        sLastFirstMidName = oEmployee.SelectSingleNode("LastName").InnerText.Trim
        'First
        sTmpValue = oEmployee.SelectSingleNode("FirstName").InnerText.Trim
        If sTmpValue.Length > 0 Then sLastFirstMidName &= ", " & sTmpValue
        'Middle
        sTmpValue = oEmployee.SelectSingleNode("MiddleName").InnerText.Trim
        If sTmpValue.Length > 0 Then sLastFirstMidName &= " " & sTmpValue.Substring(0, 1) & "."

        fs_Individuals = New System.Text.StringBuilder(New String(" "c, 85))

        '1. Record Indicator     Position:    1 - 1    (Required)
        '   Length:    1
        '   "S" for the EMPLOYEE INFORMATION record.

        fs_Individuals.Insert(0, "S")

        '2. Employee's Social Security Number     Position:    2 - 10   (Required)
        ' Length:    9.
        ' Field Type: Numeric
        ' Employee's Social Security number without dashes

        sTmpValue = oEmployee.SelectSingleNode("SSAN").InnerText
        ' An empty or invalid SSN is logged with the employee's name and written as nine blanks,
        ' so the record keeps its width.
        sTmpValue = sTmpValue.Replace("-", "").Trim
        'SSN can be 9 characters or 8 characters if no leading zero
        If sTmpValue = "" Or Not IsValidSsn(sTmpValue) Then
            ReportLogger.AddItem("  Error: " & sLastFirstMidName & " social security number is missing or invalid.")
            sTmpValue = "         "
        End If
        fs_Individuals.Insert(1, sTmpValue) '2 - Employees SSN

        '3. Employee's Last Name     Position:   11 - 30   (Required)
        ' Length:    20.
        ' Field Type: Alphabetic.
        ' Convert all small letters to capital letters.


        sTmpValue = oEmployee.SelectSingleNode("LastName").InnerText.ToUpper.PadRight(20, " "c)
        ' Padding and then cutting makes the last name exactly 20 characters. The first name below
        ' is handled the same way at 10.
        If sTmpValue.Length > 20 Then sTmpValue = sTmpValue.Substring(0, 20)
        fs_Individuals.Insert(10, sTmpValue) '3 - Employee's Last Name

        '4. Employee's First Name     Position:   31 - 40   (Required)
        ' Length:    10.
        ' Field Type: Alphabetic.
        ' Convert all small letters to capital letters.

        sTmpValue = oEmployee.SelectSingleNode("FirstName").InnerText.ToUpper.PadRight(10, " "c)
        If sTmpValue.Length > 10 Then sTmpValue = sTmpValue.Substring(0, 10)
        fs_Individuals.Insert(30, sTmpValue) '4 - Employee's First Name

        '5. Employee's Middle Initial     Position:   41 - 41   (Required)
        ' Length:    1.
        ' Field Type: Alphabetic.
        ' Convert all small letters to capital letters.

        sTmpValue = oEmployee.SelectSingleNode("MiddleName").InnerText.ToUpper.PadRight(1, " "c)
        ' An empty MiddleName becomes one blank. Otherwise only its first letter is kept.
        If sTmpValue.Length > 1 Then sTmpValue = sTmpValue.Substring(0, 1)
        fs_Individuals.Insert(40, sTmpValue) '5 - Employee's Middle Initial 

        '6. Filler     Position:   42 - 55    (Not Used)
        ' Length:    14

        fs_Individuals.Insert(41, New String(" "c, 14)) '6 Filler
        '7. State Unemployment Insurance Wages Paid This Employee During This Quarter      Position:   56 - 64     (Required)
        ' Length:    9.
        ' Field Type: Numeric.

        sTmpValue = oEmployee.SelectSingleNode("UIWages").InnerText
        ' Nine characters of implied cents. An amount with more than 9 digits is not cut, so every
        ' later field would move right.
        sTmpValue = sTmpValue.Replace(DecimalSeparator, "").PadLeft(9, PadChar)
        fs_Individuals.Insert(55, sTmpValue) '7 - UI Wages

        '8. State Unemployment Insurance Taxable Wages Paid This Employee    Position:   65 - 73 (Required)
        ' Length:    9.
        ' Field Type: Numeric.

        sTmpValue = oEmployee.SelectSingleNode("UITaxableWages").InnerText
        sTmpValue = sTmpValue.Replace(DecimalSeparator, "").PadLeft(9, PadChar)
        fs_Individuals.Insert(64, sTmpValue) '8 - Taxable Wages

        '9. Employer State Code     Position:   74 - 75   (Required)
        ' Length:    2.
        ' Field Type: Alphabetic.

        sTmpValue = oXML.SelectSingleNode("//TaxState").InnerText
        sTmpValue = Me.GetStateCode(sTmpValue)
        fs_Individuals.Insert(73, sTmpValue) '9 - Employer's State Code 

        '10. Employer State Identification Number      Position:   76 - 81   (Required)
        ' Length:    6.

        sTmpValue = oXML.SelectSingleNode("//Company/StateAccountUI").InnerText
        ' The same cleanup and 6-character check as the E record, repeated for every employee.
        sTmpValue = sTmpValue.Replace("-", "")
        sTmpValue = sTmpValue.Replace(".", "")
        sTmpValue = sTmpValue.Replace(" ", "")
        If sTmpValue.Length > 6 Then sTmpValue = sTmpValue.Substring(0, 6)
        If sTmpValue.Length < 6 Then
            ReportLogger.AddItem("  Error: Company's Account # is missing or invalid.")
        End If

        fs_Individuals.Insert(75, sTmpValue) '10 - Employer's State Account Number 

        '11. Filler     Position:   82 - 85    (Not Used)
        ' Length:    4
        ' Field Type: Blank.

        fs_Individuals.Insert(81, New String(" "c, 4)) '11 Filler
        ' Cuts the builder back to 85 for the same reason as the E record.
        fs_Individuals.Length = 85

    End Function

End Class
End Namespace
