' Writes a New Hampshire unemployment-insurance wage file. It starts with a submitter record, then
' writes a company record and one state employee record per employee for each selected company,
' and ends with a final record from the last company's document. Along the way it records each
' written company's UI account, FEIN and name control under a TransmittalCompanies element. That
' element is attached to the root of the passed-in document only after the final record is
' written. No per-company summary record follows the employee records.
Option Explicit On
Option Strict On

Imports RenbeTix
Imports RenbeTix.Support
Imports System.Text
Imports System.Xml

Namespace Reports
Friend Class NewHampshireUiReport : Inherits MagneticMediaReport

    Private Shared StateDescription As String = "NH UI "

    Friend Sub New()
        MyBase.New()
        Me.ReportCode = StateDescription
        Me.RecordLength = 512
    End Sub
    Friend Shared Function GetReportFileName() As String
        Return "W2REPORT"
    End Function
    Friend Shared Function GetStateLabel() As String
        Return StateDescription
    End Function

    Friend Sub BuildReport(ByVal intIndex As Integer, ByVal xml As XmlDocument)
        Dim r1 As XmlDocument
        Dim rCo As cEnum.OpenCoResults
        Dim i, idxCos As Integer
        Dim eEmployees As XmlNodeList
        Dim xmlEmployee As XmlNode
        Dim xmlRE2 As NewHampshireWageReport
        Dim xmlRSen As XmlElement
        Dim xmlEe As XmlElement = Nothing
        Dim xmlUIA As XmlElement
        Dim xmlFEIN As XmlElement
        Dim xmlNameControl As XmlElement

        r1 = Nothing
        xmlRSen = Nothing
        xmlEe = Nothing
        Me.InitializeReport(xml)

        Try
            If Me.OpenOutputFile() = True Then
                ' The element is created from xml so it can later be appended to xml's own root.
                xmlEe = xml.CreateElement("TransmittalCompanies")
                Me.WriteRecord(Me.BuildSubmitterRecord())

                For idxCos = 0 To CompanyIds.GetUpperBound(0)
                    If CompanyIds(idxCos) = intIndex Then
                        r1 = xml
                    Else
                        rCo = clsCMain.OpenCompany(cEnum.OpenCoCaller.N09Reports, CompanyIds(idxCos), "")

                        If rCo = cEnum.OpenCoResults.Open Or rCo = cEnum.OpenCoResults.Success Then
                            xmlRE2 = New NewHampshireWageReport
                            xmlRE2.SetDates(PeriodStart, PeriodEnd)

                            xmlRE2.BuildWorksheetOutput()
                            r1 = xmlRE2.RpXML
                        Else
                            ' A company that cannot be opened produces no records and no Company
                            ' element.
                            Continue For
                        End If
                    End If

                    ReportLogger.WriteLine("")
                    ReportLogger.WriteLine(r1.SelectSingleNode("//Company/Name").InnerText)

                    Me.WriteRecord(Me.BuildCompanyRecordRE(r1))

                    Me.TotalCompanies = Me.TotalCompanies + 1

                    xmlRSen = xml.CreateElement("Company")

                    xmlUIA = xml.CreateElement("UIAccount")
                    xmlUIA.InnerText = r1.SelectSingleNode("//Company/StateAccountUI").InnerText
                    xmlRSen.AppendChild(xmlUIA)

                    xmlFEIN = xml.CreateElement("FEIN")
                    ' Dashes are removed and the FEIN is padded on the right to nine characters,
                    ' so "12-3456789" becomes "123456789".
                    xmlFEIN.InnerText = r1.SelectSingleNode("//Company/FEIN").InnerText.Replace("-", "").PadRight(9, " "c)
                    xmlRSen.AppendChild(xmlFEIN)

                    xmlNameControl = xml.CreateElement("NameControl")
                    xmlNameControl.InnerText = r1.SelectSingleNode("//Company/NameControl").InnerText
                    xmlRSen.AppendChild(xmlNameControl)

                    xmlEe.AppendChild(xmlRSen)

                    ' Reset for each company so the logged count covers only this company's
                    ' employee records.
                    Me.ReservedCounter = 0

                    For i = 1 To CInt(r1.SelectSingleNode("//WageList/LastPage").InnerText)
                        eEmployees = r1.SelectNodes("//Page[@Number=" & i & "]/Employee")
                        For Each xmlEmployee In eEmployees
                            Me.WriteRecord(Me.BuildStateEmployeeRecord(r1, xmlEmployee))
                            Me.ReservedCounter = Me.ReservedCounter + 1
                            Me.TotalEmployees = Me.TotalEmployees + 1
                        Next
                    Next
                    ReportLogger.WriteLine("Total S Records (Employees): " & Me.ReservedCounter)
                Next

                ' r1 is the document of the last company processed, so the final record uses its
                ' data.
                Me.WriteRecord(Me.BuildRecordF(r1))

                ' Appended after the loop, so the element holds one Company child per company
                ' written.
                xml.DocumentElement.AppendChild(xmlEe)

            End If
        Finally
            Me.CloseFile(intIndex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the 20 characters at position 247 of the SSA employee record with the UI account.
    ''' The account is stripped of spaces, dots and slashes and padded on the left to 20, so
    ''' "12.345/6" becomes "123456" before padding. The record length is kept for accounts of up to
    ''' 20 characters.
    ''' </summary>
    Private Function BuildStateEmployeeRecord(ByVal r1 As XmlDocument, ByVal reNode As XmlNode) As StringBuilder
        Dim stbStateRecord As StringBuilder
        stbStateRecord = Me.BuildSsaRecord(r1, reNode)
        stbStateRecord.Remove(247, 20)
        Dim gResults As String
        gResults = r1.SelectSingleNode("//Company/StateAccountUI").InnerText
        gResults = gResults.Replace(" ", "")
        gResults = gResults.Replace(".", "")
        gResults = gResults.Replace("/", "")
        gResults = gResults.PadLeft(20, PaddingChar)
        stbStateRecord.Insert(247, gResults)

        Return stbStateRecord
    End Function
End Class
End Namespace
