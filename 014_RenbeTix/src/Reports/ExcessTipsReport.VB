Option Explicit On 

Imports System.Xml
Imports System.Data.OleDb

Namespace Reports
Friend Class ExcessTipsReport
    Inherits ReportPrinterBase

#Region " Window Form Variables "

    Protected WithEvents bf_File As RenbeTix.frmRxToFile

#End Region

#Region " Object Specific Constants "

    Private Shared _Name As String = "Excess Tips Report"
    Private Shared _Permissions As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.uaTaxation_Taxation
    Private Shared _LayoutKeyName As String = "RpTX_ExcessTips"

#End Region

#Region " Constructor "

    Friend Sub New()

        MyBase.New()

        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.rp1144_Taxation_ExcessTips
        ReportTitle = _Name
        HelpTopic = _LayoutKeyName
        CanChangeLayout = AppState.Session.Permissions.Checked(_Permissions)
        AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.rdDateRange
        DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.rdCurrentPeriod
        HasData2 = True

        ApplyPrinterSettings(False, False, "**", 0)

    End Sub

    Friend Shared Function GetTitle() As String

        Return _Name

    End Function

    Friend Shared Function HasPermission() As Boolean

        Return AppState.Session.Permissions.Checked(_Permissions)

    End Function

    Friend Shared Function GetReportName() As String

        Return _LayoutKeyName

    End Function

#End Region

#Region " Run "

    Friend Sub RunReport()

        If CanChangeLayout = False Then

            ResetReport()
            ShowDisplayWindow(True)

        Else

            If PromptDates("") = DialogResult.OK Then

                BuildReportData()
                ShowDisplayWindow(True)

            Else

                AppState.Session.FormStack.Pop()

            End If

        End If

    End Sub

    Friend Sub RunReportForRange(ByVal vwStartDate As Date, ByVal vwStopDate As Date, ByVal vwSortBy As String, ByVal vwPrinterSettings As Printing.PrinterSettings, ByVal vwToFileOnly As Boolean)

        If CanChangeLayout = False Then

            ResetReport()

        Else

            SetDatesAndPrinter(vwStartDate, vwStopDate, vwSortBy, vwPrinterSettings)
            BuildReportData()

        End If

        If vwToFileOnly = True Then

            SaveReport()

        Else

            PrintReport()

        End If

    End Sub

#End Region

#Region " Report Generation "

#Region " Form Code "

	Friend Sub BuildReportData()

        Dim dCmd As OleDbDataAdapter
		Dim drEmployee As OleDbDataReader

        Dim vwLastPage As XmlElement = Nothing
        Dim vwItem As XmlElement

        Dim vwRetirementAmount As Decimal
        Dim vwRetirementHours As Decimal
        Dim vwRegularAmount As Decimal
        Dim vwRegularHours As Decimal
        Dim vwOvertimeAmount As Decimal
        Dim vwOvertimeHours As Decimal
        Dim vwTipAmount As Decimal
        Dim vwExcessTips As Decimal
        Dim vwMinWage As Decimal

        Dim vwEmployeeRegularAmount As Decimal
        Dim vwEmployeeRegularHours As Decimal
        Dim vwEmployeeOvertimeAmount As Decimal
        Dim vwEmployeeOvertimeHours As Decimal
        Dim vwEmployeeTips As Decimal
        Dim vwEmployeeExcessTips As Decimal

        Dim vwTotalRegularAmount As Decimal
        Dim vwTotalRegularHours As Decimal
        Dim vwTotalOvertimeAmount As Decimal
        Dim vwTotalOvertimeHours As Decimal
        Dim vwTotalTipAmount As Decimal
        Dim vwTotalExcessTips As Decimal

		Dim vwPageNumber As Integer
		Dim vwNewPage As Boolean
        Dim vwLinePosition As Single

        Dim vwEmployeeRow As DataRow
		Dim vwEmployeeTable As DataTable
		Dim vwPayDataRow As DataRow
		Dim vwPayDataTable As DataTable

        BuildReportXml()

        WriteLayoutXml()

		AddCompanyElement(False, False)

        AddReportPeriod()

        Dim vwReportNode As XmlElement = Document.CreateElement("ReportData")

        vwMinWage = CDec(AppState.Session.Co.GetSetting("Settings", "Min Wage", Format(6.55D, "0.00")))

        AppState.Session.Co.Cmd.CommandText = "SELECT DISTINCT aEm.Id, FirstName, MiddleName, LastName, Prefix, Suffix, aEm.ListPosition" + _
                                    " FROM  aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm" + _
                                    " WHERE PayDate BETWEEN #" & DateStart2 & "# AND #" & DateEnd2 & "# AND aPy.Status = " & CStr(RenbeTix.Support.cEnum.PayStatus.psPosted) + _
                                    " ORDER BY aEm.ListPosition"

        dCmd = New OleDb.OleDbDataAdapter
        dCmd.SelectCommand = AppState.Session.Co.Cmd

        vwEmployeeTable = New DataTable
        dCmd.Fill(vwEmployeeTable)
        vwPageNumber = 0
        vwNewPage = True

        For Each vwEmployeeRow In vwEmployeeTable.Rows

            If vwNewPage = True Then
                vwPageNumber += 1
                vwLastPage = Document.CreateElement("Page")
                vwLastPage.SetAttribute("Number", vwPageNumber)
                vwNewPage = False
                vwLinePosition = Layout.StartPosition + (Layout.HeadingHeight * 1.3)
            End If

            vwEmployeeRegularAmount = 0
            vwEmployeeRegularHours = 0
            vwEmployeeOvertimeAmount = 0
            vwEmployeeOvertimeHours = 0
            vwEmployeeTips = 0
            vwEmployeeExcessTips = 0

            vwItem = Document.CreateElement("Item")
            vwItem.SetAttribute("Type", "Data")
            vwItem.InnerText = RenbeTix.Support.cGen.FormatName(AppState.Session.Co.NameFormat, vwEmployeeRow("FirstName"), vwEmployeeRow("MiddleName"), vwEmployeeRow("LastName"), vwEmployeeRow("Prefix"), vwEmployeeRow("Suffix"))

			AppState.Session.Co.Cmd.CommandText = "SELECT Id FROM aPy" + _
										" WHERE PayDate BETWEEN #" & DateStart2 & "# AND #" & DateEnd2 & "# AND aPy.Status = " & CStr(RenbeTix.Support.cEnum.PayStatus.psPosted) + _
										" AND IdEm = " & CStr(vwEmployeeRow("Id"))

			dCmd.SelectCommand = AppState.Session.Co.Cmd
			vwPayDataTable = New DataTable
			dCmd.Fill(vwPayDataTable)

			For Each vwPayDataRow In vwPayDataTable.Rows

                AppState.Session.Co.Cmd.CommandText = "SELECT aCoInc.Anchor, aCoInc.ReportCode, aPyInc.Calculation, aPyInc.Hours, aPyInc.Amount" & _
                                                " FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy" & _
                                                " WHERE aPy.Id = " & CStr(vwPayDataRow("Id"))

                drEmployee = AppState.Session.Co.Cmd.ExecuteReader()

                vwRegularAmount = 0 : vwRegularHours = 0 : vwOvertimeAmount = 0
                vwOvertimeHours = 0 : vwTipAmount = 0 : vwExcessTips = 0

                Do While drEmployee.Read

                    If CInt(drEmployee("Calculation")) = 1 Then
                        If (CInt(drEmployee("ReportCode")) And RenbeTix.Support.cEnum.CoIncReportCode.Overtime) <> RenbeTix.Support.cEnum.CoIncReportCode.Overtime Then
                            vwRegularAmount += CDec(drEmployee("Amount"))
                            vwRegularHours += CDec(drEmployee("Hours"))
                        Else
                            vwOvertimeAmount += CDec(drEmployee("Amount"))
                            vwOvertimeHours += CDec(drEmployee("Hours"))
                        End If
                    End If

                    If (CInt(drEmployee("ReportCode")) And RenbeTix.Support.cEnum.CoIncReportCode.Tips) = RenbeTix.Support.cEnum.CoIncReportCode.Tips Then
                        vwTipAmount += CDec(drEmployee("Amount"))
                        vwExcessTips += CDec(drEmployee("Amount"))
                    End If

                Loop

                drEmployee.Close()

                vwRetirementAmount = (vwMinWage * vwRegularHours) - vwRegularAmount
                If vwRetirementAmount < 0 Then vwRetirementAmount = 0
                vwRetirementHours = (vwMinWage * 1.5D) * vwOvertimeHours - vwOvertimeAmount
                If vwRetirementHours < 0 Then vwRetirementHours = 0
                vwExcessTips = vwTipAmount - vwRetirementAmount - vwRetirementHours
                If vwExcessTips < 0 Then vwExcessTips = 0

                vwEmployeeRegularAmount += vwRegularAmount
                vwEmployeeRegularHours += vwRegularHours
                vwEmployeeOvertimeAmount += vwOvertimeAmount
                vwEmployeeOvertimeHours += vwOvertimeHours
                vwEmployeeTips += vwTipAmount
                vwEmployeeExcessTips += vwExcessTips

			Next

            vwTotalRegularAmount += vwEmployeeRegularAmount
            vwTotalRegularHours += vwEmployeeRegularHours
            vwTotalOvertimeAmount += vwEmployeeOvertimeAmount
            vwTotalOvertimeHours += vwEmployeeOvertimeHours
            vwTotalTipAmount += vwEmployeeTips
            vwTotalExcessTips += vwEmployeeExcessTips

            vwItem.SetAttribute("RgAmount", Format(vwEmployeeRegularAmount, "0.00"))
            vwItem.SetAttribute("RgHours", Format(vwEmployeeRegularHours, "0.00"))
            vwItem.SetAttribute("OtAmount", Format(vwEmployeeOvertimeAmount, "0.00"))
            vwItem.SetAttribute("OtHours", Format(vwEmployeeOvertimeHours, "0.00"))
            vwItem.SetAttribute("Tips", Format(vwEmployeeTips, "0.00"))
            vwItem.SetAttribute("ExcessTips", Format(vwEmployeeExcessTips, "0.00"))

            vwLastPage.AppendChild(vwItem)

            vwLinePosition += Layout.BodyHeight
            If vwLinePosition + Layout.BodyHeight > Layout.BreakPosition Then
                vwReportNode.AppendChild(vwLastPage)
                vwNewPage = True
            End If

        Next

        If vwNewPage = True Or IsNothing(vwLastPage) = True Then
            vwPageNumber += 1
            vwLastPage = Document.CreateElement("Page")
            vwLastPage.SetAttribute("Number", vwPageNumber)
        End If

        vwItem = Document.CreateElement("Item")
        vwItem.SetAttribute("Type", "Total")
        vwItem.InnerText = "Totals:"
        vwItem.SetAttribute("RgAmount", Format(vwTotalRegularAmount, "0.00"))
        vwItem.SetAttribute("RgHours", Format(vwTotalRegularHours, "0.00"))
        vwItem.SetAttribute("OtAmount", Format(vwTotalOvertimeAmount, "0.00"))
        vwItem.SetAttribute("OtHours", Format(vwTotalOvertimeHours, "0.00"))
        vwItem.SetAttribute("Tips", Format(vwTotalTipAmount, "0.00"))
        vwItem.SetAttribute("ExcessTips", Format(vwTotalExcessTips, "0.00"))


        vwLastPage.AppendChild(vwItem)

        vwLinePosition += Layout.BodyHeight
        If vwLinePosition + Layout.BodyHeight > Layout.BreakPosition Then
            vwReportNode.AppendChild(vwLastPage)
            vwNewPage = True
        End If

        vwReportNode.AppendChild(vwLastPage)
        Document.DocumentElement.AppendChild(vwReportNode)

        LastPage2 = vwPageNumber

    End Sub

    Friend Sub OnDisplayClickFile() Handles bf_Display.ClickFile

        bf_File = New RenbeTix.frmRxToFile(Identifier2)
        bf_File.txtReport.Text = ReportTitle
        bf_File.MdiParent = AppState.Session.fPrimary
        bf_File.Show()

    End Sub

    Friend Sub ExportDelimitedFile() Handles bf_File.ClickCreateFile

        Dim frFile As New RenbeTix.cRpFile(Identifier2)
        Dim sFile As IO.StreamWriter
        Dim sDelimit As String
        Dim sQuote As String

        If frFile.OptionQuotes = True Then
            sQuote = Chr(34)
        Else
            sQuote = ""
        End If

        Select Case frFile.Delimiter
            Case RenbeTix.Support.cEnum.RpDelimiter.DelimTab
                sDelimit = Chr(9)
            Case RenbeTix.Support.cEnum.RpDelimiter.DelimComma
                sDelimit = Chr(44)
            Case RenbeTix.Support.cEnum.RpDelimiter.DelimSemicolon
                sDelimit = Chr(59)
            Case RenbeTix.Support.cEnum.RpDelimiter.DelimSpace
                sDelimit = Chr(32)
            Case Else
                sDelimit = ""
        End Select

        Dim vwNode As XmlNode

        Try

            sFile = New System.IO.StreamWriter(frFile.FileSpec)

            If frFile.OptionHeading = True Then
                sFile.Write(sQuote)
                sFile.Write("Employee")
                sFile.Write(sQuote)
                sFile.Write(sDelimit)
                sFile.Write(sQuote)
                sFile.Write("Regular")
                sFile.Write(sQuote)
                sFile.Write(sDelimit)
                sFile.Write(sQuote)
                sFile.Write("Hours")
                sFile.Write(sQuote)
                sFile.Write(sDelimit)
                sFile.Write(sQuote)
                sFile.Write("Overtime")
                sFile.Write(sQuote)
                sFile.Write(sDelimit)
                sFile.Write(sQuote)
                sFile.Write("Hours")
                sFile.Write(sQuote)
                sFile.Write(sDelimit)
                sFile.Write(sQuote)
                sFile.Write("Tips")
                sFile.Write(sQuote)
                sFile.Write(sDelimit)
                sFile.Write(sQuote)
                sFile.Write("Excess")
                sFile.Write(sQuote)

                sFile.WriteLine("")
            End If

            For Each vwNode In Document.SelectNodes("//Page/Item")
                If vwNode.Attributes("Type").Value = "Data" Or frFile.OptionTotals = True Then
                    sFile.Write(sQuote)
                    sFile.Write(vwNode.InnerText)
                    sFile.Write(sQuote)
                    sFile.Write(sDelimit)
                    sFile.Write(sQuote)
                    sFile.Write(vwNode.Attributes("RgAmount").Value)
                    sFile.Write(sQuote)
                    sFile.Write(sDelimit)
                    sFile.Write(sQuote)
                    sFile.Write(vwNode.Attributes("RgHours").Value)
                    sFile.Write(sQuote)
                    sFile.Write(sDelimit)
                    sFile.Write(sQuote)
                    sFile.Write(vwNode.Attributes("OtAmount").Value)
                    sFile.Write(sQuote)
                    sFile.Write(sDelimit)
                    sFile.Write(sQuote)
                    sFile.Write(vwNode.Attributes("OtHours").Value)
                    sFile.Write(sQuote)
                    sFile.Write(sDelimit)
                    sFile.Write(sQuote)
                    sFile.Write(vwNode.Attributes("Tips").Value)
                    sFile.Write(sQuote)
                    sFile.Write(sDelimit)
                    sFile.Write(sQuote)
                    sFile.Write(vwNode.Attributes("ExcessTips").Value)
                    sFile.Write(sQuote)

                    sFile.WriteLine("")
                End If
            Next

            sFile.Close()

			MessageBox.Show("The file has been created successfully", _
							"Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

		Catch exDirectoryNotFound As IO.DirectoryNotFoundException
			MessageBox.Show("Could not open the file", _
							"Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Error)

		Catch exUnauthorizedAccess As UnauthorizedAccessException
			MessageBox.Show("Access to the file was denied", _
							"Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

		Catch exErr As Exception
			MessageBox.Show(exErr.ToString)

		End Try

	End Sub

#End Region

#End Region

End Class
End Namespace
