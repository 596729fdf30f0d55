' Produces the Rhode Island UI wage file as fixed-width text: one T record per company, each
' followed by one W record per employee, with no transmitter or total records. WriteWageReport
' walks CompanyIds. It uses the caller's XML for the company matching iCoID and builds fresh
' RiTx17QuarterlyReport XML for each other company it can open. Both record builders read the same
' XML paths, start from a 276-space buffer and insert fields left to right at fixed offsets. The
' base class supplies the output file, counters, PadChar and DecimalSeparator; InitializeReport
' runs before OpenOutputFile, and CloseFile runs in a Finally block.
Imports System.Xml

Namespace Reports
Friend Class RhodeIslandWageExporter : Inherits MagneticMediaReport

    '********************************************************************************
    '*                 CLASS:  RhodeIslandWageExporter                              *
    '*
    '* DESCRIPTION:  RI
    '*
    '********************************************************************************

    '--------------------------------------------------------------------------------
    '   FORM SPECIFIC VARIABLES:
    '--------------------------------------------------------------------------------
    Private Shared msExchangeAbbrev As String = "RI UI "

    ''' <summary>
    ''' ReportCode gets the same prefix that GetStatePrefix returns, and RecordLength matches the
    ''' 276-space buffers both record builders start from.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
        ReportCode = msExchangeAbbrev
        RecordLength = 276  'record length
    End Sub
    Friend Shared Function GetFileName() As String
        Return "UIWAGES.TXT"
    End Function
    Friend Shared Function GetStatePrefix() As String
        Return msExchangeAbbrev
    End Function

    Friend Sub WriteWageReport(ByVal iCoID As Integer, ByVal oXML As XmlDocument)

        Dim oOurXML As XmlDocument = Nothing
        Dim oEmpNode As XmlNode
        Dim oW2XML As RiTx17QuarterlyReport
        Dim liCoID As RenbeTix.Support.cEnum.OpenCoResults
        Dim li_baseLoop As Integer
        Dim li_ptr As Integer

        InitializeReport(oXML)
        Try
            If OpenOutputFile() Then

                ' CompanyIds is read after InitializeReport, and the loop covers every id in it,
                ' including iCoID itself.
                For li_baseLoop = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(li_baseLoop) = iCoID Then
                        '------------------------------------------------
                        'Build the W2 PR Info in xml format
                        'If this is a parent company process the data from the file
                        'Otherwise get the data and do it from scratch
                        '-----------------------------------------------
                        oOurXML = oXML
                    Else
                        ' A company whose open result is neither Success nor AlreadyOpen is
                        ' skipped with Continue For, so it writes no records and is not counted.
                        liCoID = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.DataExchange, CompanyIds(li_baseLoop), "")
                        If liCoID = RenbeTix.Support.cEnum.OpenCoResults.Success Or _
                           liCoID = RenbeTix.Support.cEnum.OpenCoResults.AlreadyOpen Then
                            oW2XML = New RiTx17QuarterlyReport
                            ' The sub-report is limited to the same period as this file before its
                            ' XML is built, and RpXML is read only after BuildOutputXml.
                            oW2XML.SetDates(PeriodStart, PeriodEnd)
                            oW2XML.BuildOutputXml()
                            oOurXML = oW2XML.RpXML
                        Else
                            Continue For
                        End If
                    End If

                    ReportLogger.AddItem("")
                    ReportLogger.AddItem(oOurXML.SelectSingleNode("//Company/Name").InnerText)
                    WriteRecord(BuildCompanyRecord11(oOurXML))
                    TotalCompanies += 1
                    ' Reset per company so that it counts only this company's W records written
                    ' below.
                    ReservedCounter = 0

                    ' Employees are grouped under Page elements numbered 1 to LastPage; a LastPage
                    ' of 0 writes no W records, and a page number with no matching Page simply
                    ' yields an empty node list.
                    For li_ptr = 1 To CInt(oOurXML.SelectSingleNode("//WageList/LastPage").InnerText)
                        For Each oEmpNode In oOurXML.SelectNodes("//Page[@Number=" & li_ptr & "]/Employee")
                            WriteRecord(fs_Individuals(oOurXML, oEmpNode))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next oEmpNode
                    Next

                Next

            End If

        Finally
            ' Runs even when a record builder throws, so the output file is closed on every path;
            ' the False flag is passed through to the base class unchanged.
            CloseFile(iCoID, False)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the employer T record. Fields go in ascending offset order, and each earlier field
    ''' has exactly the width the next offset assumes, so each Insert lands right after the previous
    ''' field and the original 276 spaces end up after them. PadLeft never truncates, so a value
    ''' longer than its width pushes every later field to the right.
    ''' </summary>
    Protected Function BuildCompanyRecord11(ByVal oXML As XmlDocument) As System.Text.StringBuilder
        '-------------------------------------------------------------------------------------
        'The CO State account UI record - Record T
        '-------------------------------------------------------------------------------------

        BuildCompanyRecord11 = New System.Text.StringBuilder(New String(" "c, 276))

        BuildCompanyRecord11.Insert(0, "T") '1 - Record Identifier 
        Dim s_Characters As String
        'Subject Wages
        s_Characters = oXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
        ' The decimal separator is dropped and the value is left-padded to 12; assuming a period
        ' separator, 1234.56 becomes 123456 preceded by six PadChar characters.
        s_Characters = s_Characters.Replace(DecimalSeparator, "").PadLeft(12, PadChar)
        BuildCompanyRecord11.Insert(1, s_Characters) '2 - Subject Wages
        'UI Wages
        s_Characters = oXML.SelectSingleNode("//WageList/UIWages").InnerText
        s_Characters = s_Characters.Replace(DecimalSeparator, "").PadLeft(12, PadChar)
        BuildCompanyRecord11.Insert(13, s_Characters) '3 UI wages 
        'Medium
        Dim sFilingMethod As String = oXML.SelectSingleNode("//AdditionalData/FilingMethod").InnerText
        ' The medium code depends on FilingMethod, and fs_Individuals repeats the same three
        ' mappings so both record types carry the same code.
        If sFilingMethod = "Diskette" Then
            s_Characters = "DISKETWGR"
        ElseIf sFilingMethod = "CD" Then
            s_Characters = "CDFILEWGR"
        ElseIf sFilingMethod = "Internet" Then
            s_Characters = "INTERNWGR"
        End If
        BuildCompanyRecord11.Insert(25, s_Characters) '4 - Medium
        'Reel number - no longer required
        BuildCompanyRecord11.Insert(34, New String(" "c, 9)) '5 - Reel Number
        'State account Number
        s_Characters = oXML.SelectSingleNode("//Company/StateAccountUI").InnerText
        s_Characters = s_Characters.PadLeft(10, PadChar)
        BuildCompanyRecord11.Insert(43, s_Characters) '6 - State Account Number
        BuildCompanyRecord11.Insert(53, New String(" "c, 22)) '7 - Not needed
        ' State code and quarter are written as they are; Quarter fills one character, because the
        ' employer name starts at offset 78.
        BuildCompanyRecord11.Insert(75, "09") '8 - State Code
        s_Characters = oXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        BuildCompanyRecord11.Insert(77, s_Characters) '9 - Quarter
        s_Characters = oXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
        BuildCompanyRecord11.Insert(78, s_Characters) '10 - Employer Name
        BuildCompanyRecord11.Insert(89, New String(" "c, 187)) '11 - Filler

        Return BuildCompanyRecord11

    End Function

    ''' <summary>
    ''' Builds one W record for an employee node. Employee fields come from that node, while the
    ''' medium, account, quarter and employer name are read again from the whole document on each
    ''' call. Like the T record, fields are inserted in ascending order ahead of the 276 starting
    ''' spaces, and the result is returned through the function-name variable.
    ''' </summary>
    Private Function fs_Individuals(ByVal oXML As XmlDocument, ByVal oEmployee As XmlNode) As System.Text.StringBuilder
        '-------------------------------------------------------------------------------------
        'Add the Individual Record - Record W
        '-------------------------------------------------------------------------------------
        Dim sTmpValue As String = ""

        fs_Individuals = New System.Text.StringBuilder(New String(" "c, 276))

        fs_Individuals.Insert(0, "W") '1 - Record Identifier
        fs_Individuals.Insert(1, New String(" "c, 24)) '2 - Other information (not needed)
        Dim sFilingMethod As String = oXML.SelectSingleNode("//AdditionalData/FilingMethod").InnerText
        If sFilingMethod = "Diskette" Then
            sTmpValue = "DISKETWGR"
        ElseIf sFilingMethod = "CD" Then
            sTmpValue = "CDFILEWGR"
        ElseIf sFilingMethod = "Internet" Then
            sTmpValue = "INTERNWGR"
        End If
        fs_Individuals.Insert(25, sTmpValue) '3 - Medium Code

        'SSN
        sTmpValue = oEmployee.SelectSingleNode("SSAN").InnerText
        ' Hyphens are stripped, so 123-45-6789 becomes 123456789; an empty SSN becomes nine zeros
        ' so the account number still starts at 43.
        sTmpValue = sTmpValue.Replace("-", "")
        If sTmpValue = "" Then sTmpValue = "000000000"
        fs_Individuals.Insert(34, sTmpValue) '4 - SSN

        'State account Number
        sTmpValue = oXML.SelectSingleNode("//Company/StateAccountUI").InnerText
        sTmpValue = sTmpValue.PadLeft(10, PadChar)
        fs_Individuals.Insert(43, sTmpValue) '5 - State Account Number

        '9 characters
        sTmpValue = oEmployee.SelectSingleNode("LastName").InnerText.ToUpper
        ' Truncating before padding makes the name exactly 9 characters: MACDONALDSON becomes
        ' MACDONALD, and LEE becomes LEE plus six spaces.
        If sTmpValue.Length > 9 Then sTmpValue = sTmpValue.Substring(0, 9)
        'pad to the right
        sTmpValue = sTmpValue.PadRight(9, " "c)
        ' The first initial below is written as a blank when FirstName is empty.
        fs_Individuals.Insert(53, sTmpValue) '6 - Last Name

        '1 character
        sTmpValue = oEmployee.SelectSingleNode("FirstName").InnerText.PadRight(1, " "c).Substring(0, 1)
        fs_Individuals.Insert(62, sTmpValue) '7 - First Initial

        'UI Wages
        sTmpValue = oEmployee.SelectSingleNode("UIWages").InnerText
        sTmpValue = sTmpValue.Replace(DecimalSeparator, "").PadLeft(12, PadChar)
        fs_Individuals.Insert(63, sTmpValue) '8 - UI Wages

        fs_Individuals.Insert(75, "09") '9 - State Code

        sTmpValue = oXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        fs_Individuals.Insert(77, sTmpValue) '10 - Quarter

        sTmpValue = oXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
        fs_Individuals.Insert(78, sTmpValue) '11 - Employer Name

        ' Weeks and hours are left-padded with PadChar to 2 and 4 characters but are not
        ' truncated.
        sTmpValue = oEmployee.SelectSingleNode("Weeks").InnerText
        sTmpValue = sTmpValue.PadLeft(2, PadChar)
        fs_Individuals.Insert(89, sTmpValue) '12 - Weeks Worked
        sTmpValue = oEmployee.SelectSingleNode("Hours").InnerText
        sTmpValue = sTmpValue.PadLeft(4, PadChar)
        fs_Individuals.Insert(91, sTmpValue) '13 - Hours Worked
        ' The filler closes the fields at 95 + 181 = 276.
        fs_Individuals.Insert(95, New String(" "c, 181)) '14 - Filler

    End Function

End Class
End Namespace
