' Produces the South Carolina UI wage file from the base class's generic fixed-width records.
' WriteWageReport writes one transmitter record first. Then, for each company in CompanyIds, it
' writes a company record, one record per employee and a totals record, and it finishes with one
' closing record. Each fs_ function takes a generic record and overwrites chosen ranges with
' Remove followed by Insert, which keeps later offsets in place when the inserted text matches the
' removed length. The caller's XML serves the company matching iCoID, and every other company that
' opens gets XML built by ScUce120Report.
Imports System.Xml

Namespace Reports
Friend Class ScWageExporter : Inherits MagneticMediaReport

    '********************************************************************************
    '*                 CLASS:  ScWageExporter                                       *
    '*
    '* DESCRIPTION:  SC
    '*
    '********************************************************************************

    '--------------------------------------------------------------------------------
    '   FORM SPECIFIC VARIABLES:
    '--------------------------------------------------------------------------------
    Private Shared msExchangeAbbrev As String = "SC UI "

    ''' <summary>
    ''' 275 is where the rewritten fillers end, such as 189 + 86 in fs_StateUI and 1 + 274 in
    ''' fs_Totals.
    ''' </summary>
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
        Dim oW2XML As ScUce120Report
        Dim liCoID As RenbeTix.Support.cEnum.OpenCoResults
        Dim li_baseLoop As Integer
        Dim li_ptr As Integer

        InitializeReport(oXML)
        Try
            If OpenOutputFile() Then
                ' The transmitter record is written once, before any company, and needs no company
                ' XML.
                WriteRecord(fs_TransmitterST())

                For li_baseLoop = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(li_baseLoop) = iCoID Then
                        '------------------------------------------------
                        'Build the W2 PR Info in xml format
                        'If this is a parent company process the data from the file
                        'Otherwise get the data and do it from scratch
                        '-----------------------------------------------
                        oOurXML = oXML
                    Else
                        ' Companies that fail to open are skipped, so they get no company,
                        ' employee or totals record.
                        liCoID = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.DataExchange, CompanyIds(li_baseLoop), "")
                        If liCoID = RenbeTix.Support.cEnum.OpenCoResults.Success Or _
                           liCoID = RenbeTix.Support.cEnum.OpenCoResults.AlreadyOpen Then
                            oW2XML = New ScUce120Report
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
                    ' Reset per company; after the totals record it holds the employee count that
                    ' is logged.
                    ReservedCounter = 0

                    For li_ptr = 1 To CInt(oOurXML.SelectSingleNode("//WageList/LastPage").InnerText)
                        For Each oEmpNode In oOurXML.SelectNodes("//Page[@Number=" & li_ptr & "]/Employee")
                            WriteRecord(fs_Individuals(oOurXML, oEmpNode))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next oEmpNode
                    Next
                    ' The totals record closes each company block, after all of that company's
                    ' employee records.
                    WriteRecord(fs_Totals(oOurXML))
                    ReportLogger.AddItem("Total S Records (Employees): " & ReservedCounter)
                Next
                ' The closing record is built from the XML the loop assigned last, which is the
                ' last company processed, not a merge of all companies.
                WriteRecord(fs_Transmitter(oOurXML))

            End If

        Finally
            CloseFile(iCoID, False)
        End Try

    End Sub
    ''' <summary>
    ''' Outside the blanked ranges, offsets 0-4, 23-72, 163-206 and 242-250 keep what the generic
    ''' transmitter record wrote.
    ''' </summary>
    Private Function fs_TransmitterST() As System.Text.StringBuilder
        'The layout is fairly close to the generic transmitter record, so it is
        'built from that record and the unused fields are blanked.
        fs_TransmitterST = BuildTransmitterRecord()
        fs_TransmitterST.Remove(5, 18)
        fs_TransmitterST.Insert(5, New String(" "c, 18))
        fs_TransmitterST.Remove(73, 90)
        fs_TransmitterST.Insert(73, New String(" "c, 90))
        fs_TransmitterST.Remove(207, 35)
        fs_TransmitterST.Insert(207, New String(" "c, 35))
        fs_TransmitterST.Remove(251, 25)
        fs_TransmitterST.Insert(251, New String(" "c, 25))
    End Function
    Private Function fs_StateUI(ByVal oXML As XmlDocument) As System.Text.StringBuilder
        '-------------------------------------------------------------------------------------
        'The CO State account UI record
        '-------------------------------------------------------------------------------------
        Dim sTmpValue As String
        ' Starts from the generic company record and blanks 5-22 and 73-169, keeping the leading
        ' identifier and offsets 23-72.
        fs_StateUI = BuildCompanyRecord(oXML)
        fs_StateUI.Remove(5, 18)
        fs_StateUI.Insert(5, New String(" "c, 18))
        fs_StateUI.Remove(73, 97)
        fs_StateUI.Insert(73, New String(" "c, 97))
        'State Acct. No
        sTmpValue = oXML.SelectSingleNode("//Company/StateAccountUI").InnerText
        ' Six characters are removed but the account text goes in unpadded, so the account has to
        ' be exactly 6 characters for offset 178 onward to stay aligned.
        fs_StateUI.Remove(172, 6)
        fs_StateUI.Insert(172, sTmpValue) '4 - Employer State Acct. #
        fs_StateUI.Remove(178, 9)
        fs_StateUI.Insert(178, New String(" "c, 9))
        ' Offsets 187-188 keep the generic record's content; the filler then runs through 274.
        fs_StateUI.Remove(189, 86)
        fs_StateUI.Insert(189, New String(" "c, 86)) '11 - Filler

    End Function

    Private Function fs_Individuals(ByVal oXML As XmlDocument, ByVal oEmployee As XmlNode) As System.Text.StringBuilder
        '-------------------------------------------------------------------------------------
        'Add the Individual Record
        '-------------------------------------------------------------------------------------
        Dim sTmpValue As String
        Dim sLastFirstMidName As String
        ' Starts from the generic employee record. The SSN slot at 1-9 is replaced first, then
        ' unused ranges are blanked and the wages, account and officer fields are rewritten.
        fs_Individuals = BuildEmployeeRecord(oXML, oEmployee)
        sLastFirstMidName = oEmployee.SelectSingleNode("LastName").InnerText.Trim
        'First
        sTmpValue = oEmployee.SelectSingleNode("FirstName").InnerText.Trim
        If sTmpValue.Length > 0 Then sLastFirstMidName &= ", " & sTmpValue
        'Middle
        sTmpValue = oEmployee.SelectSingleNode("MiddleName").InnerText.Trim
        If sTmpValue.Length > 0 Then sLastFirstMidName &= " " & sTmpValue.Substring(0, 1) & "."
        'Remove the default SSN
        fs_Individuals.Remove(1, 9)
        'SSN
        sTmpValue = oEmployee.SelectSingleNode("SSAN").InnerText
        sTmpValue = sTmpValue.Replace("-", "").Trim
        'SSN can be 9 characters or 8 characters if no leading zero
        If sTmpValue = "" Or Not IsValidSsn(sTmpValue) Then sTmpValue = "I" & New String(" "c, 8)
        fs_Individuals.Insert(1, sTmpValue) '4 - SSN
        fs_Individuals.Remove(45, 18)
        fs_Individuals.Insert(45, New String(" "c, 18))
        'UI Wages
        fs_Individuals.Remove(63, 14)
        sTmpValue = oEmployee.SelectSingleNode("UIWages").InnerText
        ' Unlike the T-style fields, this pads with zeros to 14: 1234.56 becomes 00000000123456.
        sTmpValue = sTmpValue.Replace(DecimalSeparator, "").PadLeft(14, "0"c)
        fs_Individuals.Insert(63, sTmpValue) '8 - UI Wages
        fs_Individuals.Remove(77, 69)
        fs_Individuals.Insert(77, New String(" "c, 69))
        '10 - State Account No
        sTmpValue = oXML.SelectSingleNode("//Company/StateAccountUI").InnerText
        fs_Individuals.Remove(146, 6)
        fs_Individuals.Insert(146, sTmpValue) '4 - Employer State Acct. #
        fs_Individuals.Remove(152, 57)
        fs_Individuals.Insert(152, New String(" "c, 57)) '11 - Filler
        fs_Individuals.Remove(209, 1)
        sTmpValue = oEmployee.SelectSingleNode("Officer").InnerText
        ' Only the exact text False gives 0; True, empty text or any other value gives 1.
        If sTmpValue = "False" Then
            fs_Individuals.Insert(209, "0")
        Else
            fs_Individuals.Insert(209, "1")
        End If
        fs_Individuals.Remove(210, 4)
        fs_Individuals.Insert(210, New String(" "c, 4))
        ' Offsets 214-219 are left as the generic employee record built them.
        fs_Individuals.Remove(220, 55)
        fs_Individuals.Insert(220, New String(" "c, 55))

    End Function

    Private Function fs_Totals(ByVal oXML As XmlDocument) As System.Text.StringBuilder
        fs_Totals = BuildTotalRecord(oXML)
        ' Only the leading character of the generic totals record is kept, and positions 1-274
        ' become blanks.
        fs_Totals.Remove(1, 274)
        fs_Totals.Insert(1, New String(" "c, 274))
    End Function

    Private Function fs_Transmitter(ByVal oXML As XmlDocument) As System.Text.StringBuilder
        fs_Transmitter = BuildFinalRecord(oXML)
        ' Only the leading character of the generic final record is kept, and everything after it
        ' is replaced with blanks.
        fs_Transmitter.Remove(1, 267)
        fs_Transmitter.Insert(1, New String(" "c, 274))

    End Function

End Class
End Namespace
