' Builds the XML for one employee's income list and shows it in the report window. RunIncomeReport
' builds the data when the permission captured in the constructor is held and resets the report
' otherwise, then opens the display. BuildIncomeReport runs the shared base steps and reads the
' employee's income ids in list order. It loads each Income2 and spreads the Income elements over
' numbered Page elements under ReportData, closing a page when the next entry would pass the
' layout's break position.
Imports RenbeTix.Support

Namespace Reports
Friend Class IncomeReport
    Inherits ReportPrinterBase

#Region "Preset information"
    Private Shared _Title As String = "Employee Income List"
    Private Shared _Permission As cEnum.UserPermission = cEnum.UserPermission.Employee_Payroll

    Public Sub New()
        MyBase.New()
        Identifier2 = cEnum.RpIdentifier.EmIncList
        ReportTitle = _Title
        ' The Employee_Payroll permission decides whether RunIncomeReport builds the data or only
        ' resets the report.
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

    Friend Overloads Sub RunIncomeReport(ByVal IdEm As Integer)

        ' The display window opens even when the build is skipped.
        If Not CanChangeLayout Then
            Call MyBase.ResetReport()
        Else
            Call BuildIncomeReport(IdEm)
        End If
        Call MyBase.ShowDisplayWindow(True)

    End Sub

    Friend Overloads Sub BuildIncomeReport(ByVal IdEm As Integer)

#Region "Report Specifics"

        Dim msrEx As OleDb.OleDbDataReader
        Dim rEmInc As Income2
        Dim IncEx As Xml.XmlElement
        Dim IncXC As Xml.XmlElement = Nothing

        Dim BottomBorder As Boolean
        Dim PageIndex As Integer
        Dim i As Integer
        Dim xAL As New ArrayList
        Dim Position As Single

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
        ' Ids are collected and the reader is closed before any Income2 is constructed, so each
        ' record loads with no reader open on the shared command. Rows are ordered by
        ' ListPosition.
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT aEmInc.Id" & _
            " FROM aCoInc INNER JOIN aEmInc ON aCoInc.Id = aEmInc.IdCoInc" & _
            " WHERE aEmInc.IdEm = " & IdEm & _
            " ORDER BY ListPosition"

        msrEx = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
        Do While msrEx.Read
            xAL.Add(msrEx.Item("Id"))
        Loop
        msrEx.Close()

        PageIndex = 0
        ' BottomBorder starts True so that the first income opens page 1. With no rows, no Page
        ' exists and ReportData stays empty.
        BottomBorder = True

        For i = 0 To xAL.Count - 1

            If BottomBorder Then
                PageIndex += 1
                IncXC = Document.CreateElement("Page")
                IncXC.SetAttribute("Number", PageIndex)
                BottomBorder = False
                Position = Layout.StartPosition
            End If

            rEmInc = New Income2(CInt(xAL.Item(i)))
            IncEx = Document.CreateElement("Income")

            With rEmInc

                IncEx.SetAttribute("Id", .Id)
                IncEx.InnerText = .Title
                IncEx.SetAttribute("IdCoInc", .IdCoInc)
                IncEx.SetAttribute("Calculation", cGen.IncCalculationAsString(.Calculation))
                IncEx.SetAttribute("Rate", Format(.Rate, "0.00####"))
                IncEx.SetAttribute("Basis", Format(.Basis, "0.00"))
                IncEx.SetAttribute("ShiftId", .ShiftIdCoInc)
                ' Rates use the "0.00####" format, which shows two to six decimals: 1.5 prints as
                ' "1.50" and 0.125 prints as "0.125".
                IncEx.SetAttribute("ShiftRate", Format(.ShiftRate, "0.00####"))

                Dim AsStr As String
                ' Only Add is named explicitly; every other shift method value is shown as
                ' "Multiply".
                Select Case .ShiftMethod
                    Case cEnum.ShiftMethod.Add
                        AsStr = "Add"
                    Case Else
                        AsStr = "Multiply"
                End Select
                IncEx.SetAttribute("ShiftMethod", AsStr)

                IncEx.SetAttribute("Flags", .Flags)

                IncXC.AppendChild(IncEx)

                ' Each income uses eight body heights. With BodyHeight 10, StartPosition 100 and
                ' BreakPosition 400, the third entry brings Position to 340, and 340 + 80 exceeds
                ' 400, so the page closes.
                Position += Layout.BodyHeight * 8

                If Position + Layout.BodyHeight * 8 > Layout.BreakPosition Then
                    ReportDataX.AppendChild(IncXC)
                    BottomBorder = True
                End If

            End With
        Next

        ' An open page is appended here only if the break test did not already append it.
        If Not BottomBorder Then
            ReportDataX.AppendChild(IncXC)
        End If

        Document.DocumentElement.AppendChild(ReportDataX)

        LastPage2 = PageIndex
        ' An employee with no incomes still reports one page.
        If LastPage2 = 0 Then LastPage2 = 1

    End Sub

End Class
End Namespace
