' Renders one paycheck record as report XML. A BasicInfo element of header fields comes first,
' followed by Payroll elements for each income, leave item, deduction and direct deposit, in that
' order, all split into numbered Page elements under ReportData. The four loops share one page
' state: the current Page element, the Counter page number, the NewPage flag and the running
' StartPosition. A page begun in one section therefore continues into the next. Execute builds the
' document only when CanChangeLayout, set from the Reports permission in the constructor, is True,
' and opens the display window in both cases.
Namespace Reports
#Region "PayrollRecordReport"
Friend Class PayrollRecordReport
    Inherits ReportPrinterBase

    Private Shared TitleText As String = "Payroll Record"
    ''' <summary>
    ''' Read by both the constructor and HasPermission, so both check the same permission.
    ''' </summary>
    Private Shared RequiredPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.Reports

#Region "Constructors"

    Public Sub New()

        MyBase.New()
        Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.PayrollRecord
        ReportTitle = TitleText
        ' With usual Permissions
        Me.CanChangeLayout = AppState.Session2.Permissions.Checked(RequiredPermission)
        IsPageNumbered = False

        Me.ApplyPrinterSettings(False, False, "**", 0)

    End Sub

#End Region

    Public Shared Function GetTitle() As String
        Return TitleText
    End Function

    Public Shared Function HasPermission() As Boolean
        Return AppState.Session2.Permissions.Checked(RequiredPermission)
    End Function

    ''' <summary>
    ''' The paycheck is read only when the layout can change; otherwise the report is reset empty.
    ''' </summary>
    Friend Sub Execute(ByVal anKeyPayroll As PayCheck)

        If Me.CanChangeLayout = False Then

            ' Setup report without datasource or query string
            Me.ResetReport()

        Else

            Me.BuildRecordDocument(anKeyPayroll)

        End If

        ' Make the report viewable
        Me.ShowDisplayWindow(True)

    End Sub

    ' Create a XML Document with the desired ReportData node and 
    ' arguments for report template
    Friend Sub BuildRecordDocument(ByVal anKeyPayroll As PayCheck)
        ' NewPage is True after the current Page has been appended, meaning the next item must
        ' open a new one. Cont counts items within the current section, and Counter is the page
        ' number.
        Dim NewPage As Boolean
        Dim Cont As Int32
        Dim Counter As Int32
        Dim Cu As RenbeTix.Common.cUser
        Dim xnlChild As System.Xml.XmlElement
        Dim xnlPage As System.Xml.XmlElement = Nothing
        Dim xnlGrandChild As System.Xml.XmlElement = Nothing
        Dim ReportDataNode As System.Xml.XmlElement
        Dim StrTmp As String
        Dim StartPosition As Single

        Cont = 0
        Me.BuildReportXml()
        Me.WriteLayoutXml()
        Me.AddCompanyElement(False, False)
        Me.AddReportPeriod()

        ' Setup ReportData node
        ReportDataNode = Document.CreateElement("ReportData")

        ' Create first Page node
        xnlPage = Document.CreateElement("Page")
        ' Page 1 exists before any item is placed, so the BasicInfo block always lands on it and a
        ' paycheck with no lines still yields one page.
        xnlPage.SetAttribute("Number", "1")

        Counter = 1
        NewPage = False

        ' Figure out where to start with the calculation
        ' (because of the report heading lines)
        StartPosition = Layout.StartPosition
        ' Basic information
        xnlChild = Document.CreateElement("BasicInfo")
        ' Each identifying attribute is the numeric id, a space, then the readable text looked up
        ' for that id.
        StrTmp = anKeyPayroll.Id & " " & RenbeTix.Support.cGen.StatusAsString(anKeyPayroll.Status)
        xnlChild.SetAttribute("Record", StrTmp)

        StrTmp = anKeyPayroll.IdEm & " " & Employee.GetFormattedName(anKeyPayroll.IdEm, RenbeTix.Support.cEnum.FormatName.LastName)

        xnlChild.SetAttribute("Employee", StrTmp)

        StrTmp = anKeyPayroll.IdDp & " " & JobRecord.GetTitle(anKeyPayroll.IdDp, RenbeTix.Support.cEnum.JobType.Department)
        xnlChild.SetAttribute("Department", StrTmp)

        StrTmp = anKeyPayroll.IdCkAct & " " & RenbeTix.Check.cCkAct.GetTitle(AppState.Company.Connection, anKeyPayroll.IdCkAct)
        xnlChild.SetAttribute("CheckingAccount", StrTmp)
        If anKeyPayroll.PayByJob Then
            StrTmp = "Yes"
        Else
            StrTmp = "No"
        End If
        xnlChild.SetAttribute("PayByJob", StrTmp)
        ' All three dates use the company's date format string.
        xnlChild.SetAttribute("PayDate", Format(anKeyPayroll.PayDate, AppState.Company.DateFormat))

        xnlChild.SetAttribute("BeginDate", Format(anKeyPayroll.BeginDate, AppState.Company.DateFormat))

        xnlChild.SetAttribute("EndDate", Format(anKeyPayroll.EndDate, AppState.Company.DateFormat))

        Cu = New RenbeTix.Common.cUser(anKeyPayroll.IdUser, AppState.RegistrySettings.Connection)
        ' When the loaded user reports Status 0, the numeric IdUser is printed; otherwise the
        ' user's initials are printed.
        If Cu.Status = 0 Then
            StrTmp = anKeyPayroll.IdUser.ToString()
        Else
            StrTmp = Cu.Name.FormattedAs(RenbeTix.Support.cEnum.FormatName.Initials)
        End If
        xnlChild.SetAttribute("User", StrTmp)

        ' A negative check number prints as None.
        If anKeyPayroll.CheckNumber < 0 Then
            StrTmp = "None"
        Else
            StrTmp = CStr(anKeyPayroll.CheckNumber)
        End If
        xnlChild.SetAttribute("CheckNumber", StrTmp)

        ' Bits 0, 1 and 2 of Switches, as tested by BitCheck, drive CheckPrinted, DDProcessed and
        ' Exported respectively.
        If RenbeTix.Support.cGen.BitCheck(anKeyPayroll.Switches, 0) Then
            StrTmp = "Yes"
        Else
            StrTmp = "No"
        End If
        xnlChild.SetAttribute("CheckPrinted", StrTmp)

        If anKeyPayroll.Cleared Then
            StrTmp = "Yes"
        Else
            StrTmp = "No"
        End If
        xnlChild.SetAttribute("CheckCleared", StrTmp)

        If RenbeTix.Support.cGen.BitCheck(anKeyPayroll.Switches, 1) Then
            StrTmp = "Yes"
        Else
            StrTmp = "No"
        End If
        xnlChild.SetAttribute("DDProcessed", StrTmp)

        If RenbeTix.Support.cGen.BitCheck(anKeyPayroll.Switches, 2) Then
            StrTmp = "Yes"
        Else
            StrTmp = "No"
        End If
        xnlChild.SetAttribute("Exported", StrTmp)

        ' Money values are fixed at two decimals.
        xnlChild.SetAttribute("GrossPay", Format(anKeyPayroll.GrossPay, "0.00"))

        xnlChild.SetAttribute("NetPay", Format(anKeyPayroll.NetPay, "0.00"))

        xnlChild.SetAttribute("Frequency", RenbeTix.Support.cGen.FrequencyAsString(anKeyPayroll.Frequency))
        xnlChild.SetAttribute("Weeks", Format(anKeyPayroll.Weeks, "0.00"))

        ' Add basic info node to Page node
        xnlPage.AppendChild(xnlChild)

        ' The BasicInfo block is counted as ten body lines before the first income is placed.
        StartPosition = StartPosition + (Layout.BodyHeight * 10)

        ' Incomes
        For Each cIncAL As PayrollIncome In anKeyPayroll.IncAL

            ' Only the first item of a section adds this line; Cont is reset to 0 before each
            ' following loop.
            If Cont = 0 Then
                ' add the aditional lines to Start Position
                StartPosition += Layout.BodyHeight

            End If

            ' Pages open lazily. A closed page is replaced only when another item arrives, so a
            ' section that ends exactly at a page break leaves no empty Page behind.
            If NewPage Then
                Counter = Counter + 1
                ' Create new Page
                xnlPage = Document.CreateElement("Page")
                xnlPage.SetAttribute("Number", CStr(Counter))
                NewPage = False
                ' add the top margin to Start Position
                StartPosition = Layout.StartPosition

            End If

            ' Create child nodes for Page node
            xnlGrandChild = Document.CreateElement("Payroll")
            xnlGrandChild.SetAttribute("Category", "Incomes")
            xnlGrandChild.SetAttribute("Inc_Id", CStr(cIncAL.IdCoInc))
            xnlGrandChild.InnerText = cIncAL.Title
            xnlGrandChild.SetAttribute("Inc_Calculation", RenbeTix.Support.cGen.IncCalculationAsString(cIncAL.Calculation))
            If cIncAL.NonMonetary Then
                StrTmp = "Yes"
            Else
                StrTmp = "No"
            End If
            xnlGrandChild.SetAttribute("Inc_NonMonetaryFlag", StrTmp)
            ' Hours and rate show two to six decimals, so 7.5 prints as 7.50 and 12.345678 keeps
            ' all six digits; basis and amount are fixed at two.
            xnlGrandChild.SetAttribute("Inc_Hours", Format(cIncAL.Hours, "0.00####"))
            xnlGrandChild.SetAttribute("Inc_Rate", Format(cIncAL.Rate, "0.00####"))
            xnlGrandChild.SetAttribute("Inc_Basis", Format(cIncAL.Basis, "0.00"))
            xnlGrandChild.SetAttribute("Inc_Amount", Format(cIncAL.Amount, "0.00"))
            xnlGrandChild.SetAttribute("Inc_Flags", cIncAL.Flags)

            xnlPage.AppendChild(xnlGrandChild)

            StartPosition = StartPosition + (Layout.BodyHeight * 8)

            ' Each income takes eight body lines. After placing it, the check asks whether one
            ' more income of the same height would pass BreakPosition. For example, with
            ' BodyHeight 10 and BreakPosition 300, an item ending at 180 leaves room (260 ≤ 300),
            ' but one ending at 260 closes the page (340 > 300).
            If StartPosition + (Layout.BodyHeight * 8) > Layout.BreakPosition Then
                ' Add page to the XML Document
                ReportDataNode.AppendChild(xnlPage)
                NewPage = True

            End If
            Cont += 1

        Next

        Cont = 0
        ' Leave
        For Each cLeaveAL As LeavePolicy In anKeyPayroll.LeaveItems

            If Cont = 0 Then
                ' add the aditional lines to Start Position
                StartPosition += Layout.BodyHeight

            End If

            If NewPage Then
                Counter = Counter + 1
                ' Create new Page
                xnlPage = Document.CreateElement("Page")
                xnlPage.SetAttribute("Number", CStr(Counter))
                NewPage = False
                ' add the top margin to Start Position
                StartPosition = Layout.StartPosition

            End If

            ' Create child nodes for Page node
            xnlGrandChild = Document.CreateElement("Payroll")
            xnlGrandChild.SetAttribute("Category", "Leave")
            ' UseEarn picks between the earned and used layouts; any value other than Earn is
            ' treated as Used.
            If cLeaveAL.UseEarn = RenbeTix.Support.cEnum.LvUseEarn.Earn Then
                StrTmp = "Earned"
            Else
                StrTmp = "Used"
            End If
            xnlGrandChild.SetAttribute("Subcategory", StrTmp)
            xnlGrandChild.SetAttribute("Lv_Id", CStr(cLeaveAL.IdCoLv))
            xnlGrandChild.InnerText = cLeaveAL.Title

            ' Calculation is narrowed to Short and cast to whichever calculation enum matches the
            ' subcategory before it is turned into text.
            If cLeaveAL.UseEarn = RenbeTix.Support.cEnum.LvUseEarn.Earn Then
                ' Earn
                StrTmp = RenbeTix.Support.cGen.LvEarnCalculationAsString(CType(CShort(cLeaveAL.Calculation), RenbeTix.Support.cEnum.LvEarnCalculation))
            Else
                '  Used
                StrTmp = RenbeTix.Support.cGen.LvUseCalculationAsString(CType(CShort(cLeaveAL.Calculation), RenbeTix.Support.cEnum.LvUseCalculation))
            End If
            xnlGrandChild.SetAttribute("Lv_Calculation", StrTmp)
            StrTmp = Format(cLeaveAL.Amount, "0.00####")
            xnlGrandChild.SetAttribute("Lv_Amount", StrTmp)
            If cLeaveAL.UseEarn = RenbeTix.Support.cEnum.LvUseEarn.Earn Then
                StrTmp = Format(cLeaveAL.Rate, "0.00####")
                xnlGrandChild.SetAttribute("Lv_Rate", StrTmp)
                ' Only earned leave with Calculation 4 prints its AnnualUpdate value; every other
                ' earned item gets the DontPrint marker in Lv_Flag.
                If cLeaveAL.Calculation = 4 Then
                    StrTmp = CStr(cLeaveAL.AnnualUpdate)
                    xnlGrandChild.SetAttribute("Lv_Flag", StrTmp)
                Else
                    xnlGrandChild.SetAttribute("Lv_Flag", "DontPrint")

                End If
            Else
                'used
                If cLeaveAL.BeginDate = #1/1/1753# Then
                    StrTmp = "No Date"
                Else
                    StrTmp = Format(cLeaveAL.BeginDate, AppState.Company.DateFormat)
                End If
                xnlGrandChild.SetAttribute("Lv_BeginDate", StrTmp)
                If cLeaveAL.EndDate = #1/1/1753# Then
                    StrTmp = "No Date"
                Else
                    StrTmp = Format(cLeaveAL.EndDate, AppState.Company.DateFormat)
                End If
                xnlGrandChild.SetAttribute("Lv_EndDate", StrTmp)

            End If

            xnlPage.AppendChild(xnlGrandChild)

            StartPosition = StartPosition + (Layout.BodyHeight * 4)

            ' Leave rows are four body lines tall, so the look-ahead also uses four lines.
            If StartPosition + (Layout.BodyHeight * 4) > Layout.BreakPosition Then
                ' Add page to the XML Document
                ReportDataNode.AppendChild(xnlPage)
                NewPage = True

            End If
            Cont += 1

        Next

        Cont = 0
        ' Deductions
        For Each cDedAL As Deduction2 In anKeyPayroll.DeductionItems

            If Cont = 0 Then
                ' add the aditional lines to Start Position
                StartPosition += Layout.BodyHeight

            End If

            If NewPage Then
                Counter = Counter + 1
                ' Create new Page
                xnlPage = Document.CreateElement("Page")
                xnlPage.SetAttribute("Number", CStr(Counter))
                NewPage = False
                ' add the top margin to Start Position
                StartPosition = Layout.StartPosition

            End If

            ' Create child nodes for Page node
            xnlGrandChild = Document.CreateElement("Payroll")
            xnlGrandChild.SetAttribute("Category", "Deductions")
            xnlGrandChild.SetAttribute("Ded_Id", CStr(cDedAL.IdCoDed))
            xnlGrandChild.InnerText = cDedAL.Title

            xnlGrandChild.SetAttribute("Ded_Calculation", RenbeTix.Support.cGen.DedCalculationAsString(cDedAL.Calculation))

            xnlGrandChild.SetAttribute("Ded_Pot", Format(cDedAL.Pot, "0.00"))
            ' The label is Wagebase: for the Deduction kind and Cutoff: for every other kind.
            If cDedAL.TaxDed = RenbeTix.Support.cEnum.TaxDeductionKind.Deduction Then
                StrTmp = "Wagebase:"
            Else
                StrTmp = "Cutoff:"
            End If
            xnlGrandChild.SetAttribute("Ded_WagebaseType", StrTmp)
            ' A negative Wagebase prints as None.
            If cDedAL.Wagebase < 0 Then
                StrTmp = "None"
            Else
                StrTmp = Format(cDedAL.Wagebase, "0.00")
            End If
            xnlGrandChild.SetAttribute("Ded_Wagebase", StrTmp)
            xnlGrandChild.SetAttribute("Ded_Basis", Format(cDedAL.Basis, "0.00"))
            ' Rates whose magnitude is under 0.000001 are set to exactly zero before being
            ' formatted.
            If Math.Abs(cDedAL.Rate) < 0.000001D Then
                cDedAL.Rate = 0
            End If
            xnlGrandChild.SetAttribute("Ded_Rate", Format(cDedAL.Rate, "0.00####"))
            xnlGrandChild.SetAttribute("Ded_Amount", Format(cDedAL.Amount, "0.00"))
            xnlGrandChild.SetAttribute("Ded_MaritalStatus", CStr(cDedAL.MaritalStatus))
            xnlGrandChild.SetAttribute("Ded_ExemptA", CStr(cDedAL.ExemptionsA))
            xnlGrandChild.SetAttribute("Ded_ExemptB", CStr(cDedAL.ExemptionsB))

            If cDedAL.Round Then
                StrTmp = "Yes"
            Else
                StrTmp = "No"
            End If
            xnlGrandChild.SetAttribute("Ded_Round", StrTmp)

            If cDedAL.Withhold Then
                StrTmp = "Yes"
            Else
                StrTmp = "No"
            End If
            xnlGrandChild.SetAttribute("Ded_Withhold", StrTmp)
            xnlGrandChild.SetAttribute("Ded_Flags", cDedAL.Flags)

            xnlPage.AppendChild(xnlGrandChild)

            StartPosition = StartPosition + (Layout.BodyHeight * 8)

            ' Deductions use the same eight-line height and look-ahead as incomes.
            If StartPosition + (Layout.BodyHeight * 8) > Layout.BreakPosition Then
                ' Add page to the XML Document
                ReportDataNode.AppendChild(xnlPage)
                NewPage = True

            End If
            Cont += 1

        Next

        Cont = 0
        For Each cDDAL As DirectDeposit2 In anKeyPayroll.DDAL

            If Cont = 0 Then
                ' add the aditional lines to Start Position
                StartPosition += Layout.BodyHeight

            End If

            If NewPage Then
                Counter = Counter + 1
                ' Create new Page
                xnlPage = Document.CreateElement("Page")
                xnlPage.SetAttribute("Number", CStr(Counter))
                NewPage = False
                ' add the top margin to Start Position
                StartPosition = Layout.StartPosition

            End If

            ' Create child nodes for Page node
            xnlGrandChild = Document.CreateElement("Payroll")
            xnlGrandChild.SetAttribute("Category", "DirectDeposit")
            xnlGrandChild.SetAttribute("DD_Amount", Format(cDDAL.Amount, "0.00"))
            xnlGrandChild.SetAttribute("DD_RoutingNum", cDDAL.BankACH)
            xnlGrandChild.SetAttribute("DD_Account", cDDAL.Account)

            xnlGrandChild.SetAttribute("DD_TransCode", RenbeTix.Support.cGen.DDTrasactionCodeAsString(cDDAL.TransactionCode))

            ' Only Amount and Percent set StrTmp here; any other Calculation value leaves whatever
            ' text StrTmp last held.
            Select Case cDDAL.Calculation

                Case RenbeTix.Support.cEnum.DDCalculation.Amount

                    StrTmp = "Amount"

                Case RenbeTix.Support.cEnum.DDCalculation.Percent

                    StrTmp = "Percent"

            End Select

            xnlGrandChild.SetAttribute("DD_Calculation", StrTmp)

            ' A Rate of -1 prints as BALANCE instead of a number.
            If cDDAL.Rate = -1 Then
                StrTmp = "BALANCE"

            Else
                StrTmp = Format(cDDAL.Rate, "0.00####")

            End If
            xnlGrandChild.SetAttribute("DD_Rate", StrTmp)

            If cDDAL.IsProcessed Then
                StrTmp = "Yes"

            Else
                StrTmp = "No"

            End If
            xnlGrandChild.SetAttribute("DD_IsProcessed", StrTmp)

            xnlPage.AppendChild(xnlGrandChild)

            StartPosition = StartPosition + (Layout.BodyHeight * 5)

            ' Direct deposit rows are five body lines tall.
            If StartPosition + (Layout.BodyHeight * 5) > Layout.BreakPosition Then
                ' Add page to the XML Document
                ReportDataNode.AppendChild(xnlPage)
                NewPage = True

            End If

            Cont += 1

        Next
        ' Add page to the XML Document
        If Not NewPage Then
            ' Reached only while the last page is still open; a page closed by the final item was
            ' already appended inside its loop.
            ReportDataNode.AppendChild(xnlPage)

        End If

        ' attach reportdatanode to xmlparent (documentelement)
        Document.DocumentElement.AppendChild(ReportDataNode)

        ' attach report page count to property 
        LastPage2 = Counter
        If LastPage2 = 0 Then
            LastPage2 = 1

        End If

    End Sub

End Class
#End Region
End Namespace
