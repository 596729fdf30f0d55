' Builds the XML for one employee's tax and deduction list and shows it in the report window.
' RunDeductionReport either builds the data or resets the report, depending on the permission
' captured in the constructor, and then opens the display. BuildDeductionReport runs the shared
' base steps and loads the employee's deduction ids in list order. It then spreads the deductions
' over numbered Page elements under one ReportData element, using the Layout heights to decide
' where each page ends.
Imports RenbeTix.Support

Namespace Reports
Friend Class DeductionReport
    Inherits ReportPrinterBase

#Region "Preset information"
    Private Shared _Title As String = "Employee Tax & Deduction List"
    Private Shared _Permission As cEnum.UserPermission = cEnum.UserPermission.Employee_Payroll

    Public Sub New()
        MyBase.New()
        Identifier2 = cEnum.RpIdentifier.EmDedList
        ReportTitle = _Title
        ' Layout changes are allowed only when the session holds Employee_Payroll.
        ' RunDeductionReport reads this flag to choose between building and resetting.
        CanChangeLayout = AppState.Session2.Permissions.Checked(_Permission)
        IsPageNumbered = False
        Call MyBase.ApplyPrinterSettings(False, False, "**", 0)
    End Sub

    Public Shared Function GetReportTitle() As String
        Return _Title
    End Function

    Public Shared Function HasPermission() As Boolean
        Return AppState.Session2.Permissions.Checked(_Permission)
    End Function
#End Region

    Friend Overloads Sub RunDeductionReport(ByVal IdEm As Integer)

        ' Without the permission no data is built, but the display window still opens after the
        ' reset.
        If Not CanChangeLayout Then
            Call MyBase.ResetReport()
        Else
            Call BuildDeductionReport(IdEm)
        End If
        Call MyBase.ShowDisplayWindow(True)

    End Sub

    Friend Overloads Sub BuildDeductionReport(ByVal IdEm As Integer)

#Region "Report Specifics"

        Dim msrEx As OleDb.OleDbDataReader
        Dim rEmDed As EmployeeDeduction
        Dim DedEx As Xml.XmlElement
        Dim DedXC As Xml.XmlElement = Nothing

        Dim BottomBorder As Boolean
        Dim PageIndex As Integer
        Dim i As Integer
        Dim xAL As New ArrayList
        Dim Position As Single

        ' The employee's name, in the company name format, is stored behind a ": " prefix.
        Filter2 = ": " & Employee.GetFormattedName(IdEm, AppState.Session2.CompanyFormats.NameFormat)

#End Region

#Region "Common to Report"

        Call MyBase.BuildReportXml()

        Call MyBase.WriteLayoutXml()

        Call MyBase.AddCompanyElement(False, False)

        Call MyBase.AddReportPeriod()

#End Region

        Dim ReportDataX As Xml.XmlElement = Document.CreateElement("ReportData")

        xAL.Clear()
        ' All ids are gathered and the reader is closed before any EmployeeDeduction is loaded, so
        ' no reader is left open on the shared command while each record is built. Rows arrive
        ' ordered by ListPosition.
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT aEmDed.Id" & _
            " FROM aCoDed INNER JOIN aEmDed ON aCoDed.Id = aEmDed.IdCoDed" & _
            " WHERE aEmDed.IdEm = " & IdEm & _
            " ORDER BY ListPosition"
        msrEx = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
        Do While msrEx.Read
            xAL.Add(msrEx.Item("Id"))
        Loop
        msrEx.Close()

        PageIndex = 0
        ' Starting with BottomBorder True makes the first deduction open page 1. With no rows, no
        ' Page is created, PageIndex stays 0 and ReportData is appended empty.
        BottomBorder = True

        For i = 0 To xAL.Count - 1

            If BottomBorder Then
                PageIndex += 1
                DedXC = Document.CreateElement("Page")
                DedXC.SetAttribute("Number", PageIndex)
                BottomBorder = False
                Position = Layout.StartPosition
            End If

            rEmDed = New EmployeeDeduction(CInt(xAL.Item(i)))
            DedEx = Document.CreateElement("Deduction")

            With rEmDed

                DedEx.SetAttribute("Id", .Id)
                DedEx.InnerText = .Title
                DedEx.SetAttribute("IdCoDed", .IdCoDed)
                DedEx.SetAttribute("Calculation", cGen.DedCalculationAsString(.Calculation))
                DedEx.SetAttribute("Rate", Format(.Rate, "0.00####"))
                DedEx.SetAttribute("Basis", Format(.Basis, "0.00"))
                DedEx.SetAttribute("MaritalStatus", .MaritalStatus)
                DedEx.SetAttribute("ExemptA", .ExemptionsA)
                DedEx.SetAttribute("ExemptB", .ExemptionsB)

                Dim AsStr As String
                If .UseCutoff Then
                    AsStr = "Yes"
                Else
                    AsStr = "No"
                End If
                DedEx.SetAttribute("UseCutoff", AsStr)

                DedEx.SetAttribute("Cutoff", Format(.Cutoff, "0.00"))

                If .CarryForward Then
                    AsStr = "Yes"
                Else
                    AsStr = "No"
                End If
                DedEx.SetAttribute("Carry", AsStr)

                DedEx.SetAttribute("Flags", .Flags)

                DedXC.AppendChild(DedEx)

                ' Each deduction uses eight body heights, and the page closes once another one
                ' would not fit. With StartPosition 100, BodyHeight 10 and BreakPosition 400,
                ' Position reaches 180, 260 and then 340; 340 + 80 exceeds 400, so that page ends
                ' with three deductions.
                Position += Layout.BodyHeight * 8

                If Position + Layout.BodyHeight * 8 > Layout.BreakPosition Then
                    ReportDataX.AppendChild(DedXC)
                    BottomBorder = True
                End If

            End With
        Next

        ' A page still open after the loop has not been appended yet, while a page closed by the
        ' break test already has been.
        If Not BottomBorder Then
            ReportDataX.AppendChild(DedXC)
        End If

        Document.DocumentElement.AppendChild(ReportDataX)

        LastPage2 = PageIndex
        ' An empty list still reports one page.
        If LastPage2 = 0 Then LastPage2 = 1

    End Sub

End Class
End Namespace
