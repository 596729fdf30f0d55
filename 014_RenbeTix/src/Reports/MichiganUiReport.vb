' Writes a fixed-width, 72-character quarterly unemployment wage file for one or more companies.
' WriteReport walks the CompanyIds list inherited from MagneticMediaReport. It uses the document
' passed in for the company whose ID matches hTransID, and builds a fresh document through
' MichiganUiaReport for every other company that opens. For each company it writes one E record
' from Print_U_Header, then one S record per Employee node, page by page, from Print_U_Employee.
' InitializeReport runs before OpenOutputFile, and the Finally block closes the output even when
' building a record throws.
Option Explicit On
Option Strict On

Namespace Reports
Friend Class MichiganUiReport : Inherits MagneticMediaReport

#Region " Universal Magnetic Media - Michigan"
    ''' <summary>
    ''' Shared, so every instance and both shared accessors give the same prefix; the constructor
    ''' also stores it as ReportCode.
    ''' </summary>
    Private Shared mStatePrefix As String = "MI UI "

    Friend Sub New()
        ReportCode = mStatePrefix
        ' Print_U_Header and Print_U_Employee seed their builders with this many blanks before
        ' setting the length to 72.
        RecordLength = 72
    End Sub

    Friend Shared Function GetFileName() As String
        Return ("UIA1017.txt")
    End Function

    Friend Shared Function GetStatePrefix() As String
        Return (mStatePrefix)
    End Function
#End Region

#Region " Report Format"
    Friend Sub WriteReport(ByVal hTransID As Integer, ByVal oXML As Xml.XmlDocument)
        Dim lLast As Integer
        Dim oXMLemployee As Xml.XmlNode
        Dim oXML_e As Xml.XmlDocument = Nothing

        ' Process Each Company
        InitializeReport(oXML)

        Try
            If OpenOutputFile() = True Then
                For lLast = 0 To CompanyIds.GetUpperBound(0)
                    ' The calling company's document is already built, so it is reused; an ID
                    ' equal to hTransID is never passed to OpenCompany.
                    If CompanyIds(lLast) = hTransID Then
                        oXML_e = oXML
                    Else
                        Dim eFound As RenbeTix.Support.cEnum.OpenCoResults
                        eFound = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.MagneticMedia, CompanyIds(lLast), "")
                        ' A missing result is accepted like OK. Any other result logs the ID and
                        ' skips the company, so it adds nothing to TotalCompanies or
                        ' TotalEmployees.
                        If eFound = RenbeTix.Support.cEnum.OpenCoResults.OpenCoMissing Or eFound = RenbeTix.Support.cEnum.OpenCoResults.OpenCoOK Then
                            Dim oWork As New MichiganUiaReport
                            oWork.SetDates(PeriodStart, PeriodEnd)
                            oWork.BuildMiReport()
                            oXML_e = oWork.RpXML
                        Else
                            ReportLogger.WriteLine("  Error: Company " & CompanyIds(lLast) & " could not be opened.")
                            Continue For
                        End If
                    End If
                    ReportLogger.WriteLine("")
                    ReportLogger.WriteLine(oXML_e.SelectSingleNode("//Company/Name").InnerText)

                    ' File Name: UIA1017.TXT
                    '
                    WriteRecord(Print_U_Header(oXML_e))

                    TotalCompanies += 1
                    ' ReservedCounter counts S records for this company only and restarts at zero
                    ' per company, while TotalEmployees keeps growing across all companies.
                    ReservedCounter = 0
                    Dim liLast As Integer
                    ' Pages run from 1 to LastPage, and a page without Employee nodes writes
                    ' nothing; a LastPage of 0 leaves the company with just its E record.
                    For liLast = 1 To CInt(oXML_e.SelectSingleNode("//WageList/LastPage").InnerText)
                        For Each oXMLemployee In oXML_e.SelectNodes("//Page[@Number=" & liLast & "]/Employee")
                            WriteRecord(Print_U_Employee(oXML_e, oXMLemployee))
                            ReservedCounter += 1
                            TotalEmployees += 1
                        Next
                    Next
                    ReportLogger.WriteLine("Total S Records (Employees): " & ReservedCounter)
                Next
            End If

        Finally
            ' Runs whether OpenOutputFile failed, the loop finished or a record threw, so the
            ' output is closed on every path.
            CloseFile(hTransID, False)
        End Try
    End Sub

    Private Function Print_U_Header(ByVal oXML As Xml.XmlDocument) As System.Text.StringBuilder
        Dim sComp As String, sSub As String
        ' Insert does not overwrite: each field pushes the seeded blanks to the right. The offsets
        ' below line up only when every earlier field has its full width, and the final length cut
        ' drops the displaced blanks.
        Dim UIA1017 As New System.Text.StringBuilder(New String(" "c, RecordLength))

        ' preset the field header
        UIA1017.Insert(0, "E")

        If oXML.SelectSingleNode("//Company/StateAccountUI").InnerText = "" Then
            sComp = ""
            ReportLogger.WriteLine("  Error: Company's UI account number is missing.")
        Else
            ' Dashes and spaces are stripped, so '123-4567-890' becomes '1234567890'. Its first 7
            ' characters are the account and, because the length is exactly 10, characters 8 to 10
            ' ('890') become the subunit.
            sComp = oXML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "")
            sComp = sComp.Replace(" ", "")
        End If

        ' 1.   State Account Number AN 7
        If sComp.Length >= 7 Then
            sSub = sComp.Substring(0, 7)
            UIA1017.Insert(1, sSub)
        Else
            UIA1017.Insert(1, sComp)
        End If

        ' 2.   State Subunit AN 3
        If sComp.Length = 10 Then
            ' Only an exact length of 10 yields a subunit. A 7, 8 or 9 character account gets
            ' '000', and any characters past the seventh are dropped.
            sSub = sComp.Substring(7, 3)
        Else
            ' If account number is less than 10 digits,
            ' then send 000 
            sSub = "000"
        End If
        UIA1017.Insert(8, sSub)

        ' 3.    Quarter End Year N 4
        UIA1017.Insert(11, PeriodEnd.Year.ToString)

        '   Quarter End Month N 2
        sSub = oXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        UIA1017.Insert(15, sSub)

        ' 4.    Reserved AN 24
        UIA1017.Insert(16, New String(" "c, 24))

        ' 5.    Employment Subject to UC Records N 7
        sSub = oXML.SelectSingleNode("//WageList/Employees").InnerText.PadLeft(7, PadChar)
        UIA1017.Insert(40, sSub)

        ' 6.    Total Wages Paid N 13
        sSub = oXML.SelectSingleNode("//WageList/UIWages").InnerText
        ' Removing the point gives cents, so '1234.56' becomes '123456', left-padded with PadChar
        ' to 13.
        sSub = sSub.Replace(".", "").PadLeft(13, PadChar)
        UIA1017.Insert(47, sSub)

        ' 7.     Reserved AN 12
        UIA1017.Insert(60, New String(" "c, 12))

        ' Length of record
        UIA1017.Length = 72

        ' The builder started at 72 characters and Insert only grows it, so the length assignment
        ' above can only truncate.
        Return (UIA1017)
    End Function

    Private Function Print_U_Employee(ByVal oXML As Xml.XmlDocument, ByVal oEmp As Xml.XmlNode) As System.Text.StringBuilder
        Dim sSub As String = "", sLast As String = ""
        Dim sComp As String = ""
        Dim UIA1017 As System.Text.StringBuilder

        ' Concatenate the First and Last Names
        sComp = ""
        sLast = ""

        ' sLast is only a label for log messages: 'Smith', 'John' and 'Quincy' give 'Smith, John
        ' Q.'. An empty first or middle name simply drops that part.
        sLast = oEmp.SelectSingleNode("LastName").InnerText.Trim
        sSub = oEmp.SelectSingleNode("FirstName").InnerText.Trim
        If sSub.Length > 0 Then sLast &= ", " & sSub
        sSub = oEmp.SelectSingleNode("MiddleName").InnerText.Trim
        If sSub.Length > 0 Then sLast &= " " & sSub.Substring(0, 1) & "."

        ' Populate the Start of Record AN 1
        UIA1017 = New System.Text.StringBuilder(New String(" "c, RecordLength))

        ' preset the field header
        UIA1017.Insert(0, "S")

        ' State Account Number AN 7
        If oXML.SelectSingleNode("//Company/StateAccountUI").InnerText = "" Then
            sComp = ""
            ReportLogger.WriteLine("  Error: Company's UI account number is missing.")
        Else
            sComp = oXML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "")
            sComp = sComp.Replace(" ", "")
        End If

        ' 1.   State Account Number AN 7
        If sComp.Length >= 7 Then
            sSub = sComp.Substring(0, 7)
            UIA1017.Insert(1, sSub)
        Else
            UIA1017.Insert(1, sComp)
        End If

        ' 2.   State Subunit AN 3
        If sComp.Length = 10 Then
            sSub = sComp.Substring(7, 3)
        Else
            ' If account number is less than 10 digits,
            ' then send 000 
            sSub = "000"
        End If
        UIA1017.Insert(8, sSub)

        ' 3.    Quarter End Year N 4
        UIA1017.Insert(11, PeriodEnd.Year.ToString)

        '   Quarter End Month N 2
        sSub = oXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        UIA1017.Insert(15, sSub)

        ' 4a.   Employee SSAN N 9
        sSub = oEmp.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
        ' A missing or invalid SSN still produces a record, with nine blanks in the SSN field and
        ' an error logged under the employee's label.
        If sSub = "" Or IsValidSsn(sSub) = False Then
            UIA1017.Insert(16, New String(" "c, 9))
            ReportLogger.WriteLine("  Error: " & sLast & " SSAN is missing or invalid.")
        Else
            UIA1017.Insert(16, sSub)
        End If

        ' 4b.   Reserved AN 7
        UIA1017.Insert(25, New String(" "c, 7))

        ' 5a.   Employee Last Name AN 16
        sSub = oEmp.SelectSingleNode("LastName").InnerText.Trim.ToUpper.PadRight(16, " "c)
        ' PadRight only lengthens, so a last name over 16 characters takes more room and pushes
        ' the later fields right before the cut to 72.
        UIA1017.Insert(32, sSub)

        '   Employee First Name AN 12
        sSub = oEmp.SelectSingleNode("FirstName").InnerText.ToUpper.PadRight(12, " "c)
        UIA1017.Insert(48, sSub)

        '   Employee Middle Initial A 1
        sSub = oEmp.SelectSingleNode("MiddleName").InnerText.ToUpper.PadLeft(1, " "c)
        ' PadLeft(1) only turns an empty middle name into a single blank; a non-empty value is
        ' inserted whole.
        UIA1017.Insert(60, sSub)

        ' 5b.   Total Wages Paid Employee N 10
        sSub = oEmp.SelectSingleNode("UIWages").InnerText
        sSub = sSub.Replace(".", "").PadLeft(10, PadChar)
        ' Cents again: '512.34' becomes '51234', left-padded to 10.
        UIA1017.Insert(61, sSub)

        '   Members of Immediate Family Employed A 1
        If oEmp.SelectSingleNode("Family").InnerText = "True" Then
            sSub = "F"
        Else
            sSub = " "
        End If
        UIA1017.Insert(71, sSub)

        ' Length of record
        UIA1017.Length = 72

        Return (UIA1017)
    End Function
#End Region

End Class
End Namespace
