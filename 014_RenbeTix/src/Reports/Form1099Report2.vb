' Builds the XML for a single payroll record and shows it in the report window. RunForm1099Report
' builds the data only when the permission captured in the constructor is held; otherwise it
' resets the report, and it opens the display either way. BuildForm1099Report puts a BasicInfo
' element holding the record's header values on page 1. It then appends one Payroll element per
' compensation item, tax line and direct deposit, each tagged by Category. A single Position
' counter and a single open Page run through all three sections, so a page break in one section
' carries into the next.
Imports RenbeTix.Support

Namespace Reports
Friend Class Form1099Report2
    Inherits ReportPrinterBase

#Region "Preset information"
    Private Shared _Title As String = "Form 1099 Payroll Record"
    Private Shared _Permission As cEnum.UserPermission = cEnum.UserPermission.Payroll_Cheques

    Public Sub New()
        MyBase.New()
        Identifier2 = cEnum.RpIdentifier.Form1099
        ReportTitle = _Title
        ' Layout changes depend on Payroll_Cheques, not on the employee payroll permission used by
        ' the list reports.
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

    Friend Overloads Sub RunForm1099Report(ByVal Record As PayRecord)

        If Not CanChangeLayout Then
            Call MyBase.ResetReport()
        Else
            Call BuildForm1099Report(Record)
        End If
        Call MyBase.ShowDisplayWindow(True)

    End Sub

    Friend Overloads Sub BuildForm1099Report(ByVal Record As PayRecord)

#Region "Report Specifics"

        Dim CmpcX As Xml.XmlElement
        Dim TaxXC As Xml.XmlElement
        Dim DDcX As Xml.XmlElement
        Dim BasicInfoX As Xml.XmlElement

        Dim BottomBorder As Boolean
        Dim PageIndex As Integer
        ' Y counts the items already written in the current section. It is reset to 0 before each
        ' section so that only each section's first item adds a spacing line.
        Dim Y As Integer
        Dim Buff As String
        Dim Position As Single

        Y = 0

#End Region

#Region "Common to Report"

        Call MyBase.BuildReportXml()

        Call MyBase.WriteLayoutXml()

        Call MyBase.AddCompanyElement(False, False)

        Call MyBase.AddReportPeriod()

#End Region

        Dim ReportDataX As Xml.XmlElement = Document.CreateElement("ReportData")

        ' Page 1 is created up front because BasicInfo always goes on it. PageIndex therefore
        ' starts at 1 and BottomBorder at False, rather than at 0 and True.
        PageIndex = 1
        BottomBorder = False
        Dim PageX As Xml.XmlElement = Document.CreateElement("Page")
        PageX.SetAttribute("Number", "1")

        Position = Layout.StartPosition

        BasicInfoX = Document.CreateElement("BasicInfo")

        ' Each reference is written as its id followed by a readable label, for example the
        ' recipient id followed by the recipient name in AutonumberFirst form.
        Buff = Record.Id & " " & cGen.StatusAsString(Record.Status)
        BasicInfoX.SetAttribute("Record", Buff)

        Buff = Record.IdRc & " " & Recipient.GetFormattedName(Record.IdRc, cEnum.FormatName.AutonumberFirst)
        BasicInfoX.SetAttribute("Recipient", Buff)

        Buff = Record.IdDp & " " & JobRecord.GetTitle(Record.IdDp, cEnum.JobType.Department)
        BasicInfoX.SetAttribute("Department", Buff)

        Buff = Record.IdCkAct & " " & RenbeTix.Check.cCkAct.GetTitle(AppState.Company.Connection, Record.IdCkAct)
        BasicInfoX.SetAttribute("CheckingAccount", Buff)

        If Record.PayByJob Then
            Buff = "Yes"
        Else
            Buff = "No"
        End If
        BasicInfoX.SetAttribute("PayByJob", Buff)

        ' All three dates use the company date format.
        BasicInfoX.SetAttribute("PayDate", Format(Record.PayDate, AppState.Company.DateFormat))
        BasicInfoX.SetAttribute("BeginDate", Format(Record.BeginDate, AppState.Company.DateFormat))
        BasicInfoX.SetAttribute("EndDate", Format(Record.EndDate, AppState.Company.DateFormat))

        Buff = RenbeTix.Common.cUser.GetName(AppState.RegistrySettings.Connection, Record.IdUser, AppState.Company.NameFormat)
        BasicInfoX.SetAttribute("User", Buff)

        ' A negative check number is shown as "None", and any other value is shown as the number
        ' itself.
        If Record.CheckNumber < 0 Then
            Buff = "None"
        Else
            Buff = Record.CheckNumber
        End If
        BasicInfoX.SetAttribute("CheckNumber", Buff)

        ' Bits 0, 1 and 2 of Switches are reported as CheckPrinted, DDProcessed and Exported, in
        ' that order.
        If cGen.BitCheck(Record.Switches, 0) Then
            Buff = "Yes"
        Else
            Buff = "No"
        End If
        BasicInfoX.SetAttribute("CheckPrinted", Buff)

        If Record.Cleared Then
            Buff = "Yes"
        Else
            Buff = "No"
        End If
        BasicInfoX.SetAttribute("CheckCleared", Buff)

        If cGen.BitCheck(Record.Switches, 1) Then
            Buff = "Yes"
        Else
            Buff = "No"
        End If
        BasicInfoX.SetAttribute("DDProcessed", Buff)

        If cGen.BitCheck(Record.Switches, 2) Then
            Buff = "Yes"
        Else
            Buff = "No"
        End If
        BasicInfoX.SetAttribute("Exported", Buff)

        BasicInfoX.SetAttribute("GrossPay", Format(Record.GrossPay, "0.00"))
        BasicInfoX.SetAttribute("NetPay", Format(Record.NetPay, "0.00"))
        BasicInfoX.SetAttribute("Frequency", cGen.FrequencyAsString(Record.Frequency))
        BasicInfoX.SetAttribute("FormType", cGen.Form1099TypeAsString(Record.FormType))

        PageX.AppendChild(BasicInfoX)

        ' The header block takes ten body heights before the first section item is placed.
        Position += Layout.BodyHeight * 10

        ' COMPENSATION
        For Each rcmp As PayrollItem In Record.Components

            ' The first item of a section adds one body height as a gap. If a new page is opened
            ' just below, Position is reset to StartPosition and the gap is dropped.
            If Y = 0 Then Position += Layout.BodyHeight

            ' When the last item of an earlier section closed the page, the first item here opens
            ' the next one, and its number continues from PageIndex.
            If BottomBorder Then
                PageIndex += 1
                PageX = Document.CreateElement("Page")
                PageX.SetAttribute("Number", PageIndex)
                BottomBorder = False
                Position = Layout.StartPosition
            End If

            CmpcX = Document.CreateElement("Payroll")
            CmpcX.SetAttribute("Category", "Compensation")
            CmpcX.SetAttribute("Cmp_Id", rcmp.IdCoCmp)
            CmpcX.InnerText = rcmp.Title
            CmpcX.SetAttribute("Cmp_Calculation", cGen.CmpCalculationAsString(rcmp.Calculation))

            If rcmp.NonMonetary Then
                Buff = "Yes"
            Else
                Buff = "No"
            End If
            CmpcX.SetAttribute("Cmp_NonMonetaryFlag", Buff)

            CmpcX.SetAttribute("Cmp_Hours", Format(rcmp.Hours, "0.00####"))
            CmpcX.SetAttribute("Cmp_Rate", Format(rcmp.Rate, "0.00####"))
            CmpcX.SetAttribute("Cmp_Basis", Format(rcmp.Basis, "0.00"))
            CmpcX.SetAttribute("Cmp_Amount", Format(rcmp.Amount, "0.00"))
            CmpcX.SetAttribute("Cmp_Flags", rcmp.Flags)

            PageX.AppendChild(CmpcX)

            ' A compensation item takes eight body heights. The break test keeps room for one more
            ' item of the same size, so the page closes when Position + 8 × BodyHeight would pass
            ' BreakPosition.
            Position += Layout.BodyHeight * 8

            If Position + Layout.BodyHeight * 8 > Layout.BreakPosition Then
                ReportDataX.AppendChild(PageX)
                BottomBorder = True
            End If

            Y += 1
        Next

        ' TAX
        Y = 0
        For Each rtax As TaxLine2 In Record.Taxes

            If Y = 0 Then Position += Layout.BodyHeight

            If BottomBorder Then
                PageIndex += 1
                PageX = Document.CreateElement("Page")
                PageX.SetAttribute("Number", PageIndex)
                BottomBorder = False
                Position = Layout.StartPosition
            End If

            TaxXC = Document.CreateElement("Payroll")
            TaxXC.SetAttribute("Category", "Tax")
            TaxXC.SetAttribute("Tax_Id", rtax.IdCoTax)
            TaxXC.InnerText = rtax.Title
            TaxXC.SetAttribute("Tax_Calculation", cGen.TaxCalculationAsString(rtax.Calculation))
            TaxXC.SetAttribute("Tax_Pot", Format(rtax.Pot, "0.00"))
            TaxXC.SetAttribute("Tax_Basis", Format(rtax.Basis, "0.00"))
            TaxXC.SetAttribute("Tax_Rate", Format(rtax.Rate, "0.00####"))
            TaxXC.SetAttribute("Tax_Amount", Format(rtax.Amount, "0.00"))
            TaxXC.SetAttribute("Tax_MaritalStatus", rtax.MaritalStatus)
            TaxXC.SetAttribute("Tax_ExemptA", rtax.ExemptionsA)
            TaxXC.SetAttribute("Tax_ExemptB", rtax.ExemptionsB)

            PageX.AppendChild(TaxXC)

            ' Tax lines are shorter, at seven body heights, and their break test uses seven as
            ' well. A tall page therefore fits more tax lines than compensation items.
            Position += Layout.BodyHeight * 7

            If Position + Layout.BodyHeight * 7 > Layout.BreakPosition Then
                ReportDataX.AppendChild(PageX)
                BottomBorder = True
            End If

            Y += 1
        Next

        ' DIRECT DEPOSIT
        Y = 0
        For Each rdd As DirectDeposit In Record.DDAL

            If Y = 0 Then Position += Layout.BodyHeight

            If BottomBorder Then
                PageIndex += 1
                PageX = Document.CreateElement("Page")
                PageX.SetAttribute("Number", PageIndex)
                BottomBorder = False
                Position = Layout.StartPosition
            End If

            DDcX = Document.CreateElement("Payroll")
            DDcX.SetAttribute("Category", "DirectDeposit")
            DDcX.SetAttribute("DD_Amount", Format(rdd.Amount, "0.00"))
            DDcX.SetAttribute("DD_RoutingNum", rdd.BankACH)
            DDcX.SetAttribute("DD_Account", rdd.Account)
            DDcX.SetAttribute("DD_TransCode", cGen.DDTrasactionCodeAsString(rdd.TransactionCode))

            Select Case rdd.Calculation
                Case cEnum.DDCalculation.Amount : Buff = "Amount"
                Case cEnum.DDCalculation.Percent : Buff = "Percent"
            End Select
            DDcX.SetAttribute("DD_Calculation", Buff)

            ' A rate of -1 is printed as "BALANCE" instead of a number. Other rates show two to
            ' six decimals, so 12.5 becomes "12.50".
            If rdd.Rate = -1 Then
                Buff = "BALANCE"
            Else
                Buff = Format(rdd.Rate, "0.00####")
            End If
            DDcX.SetAttribute("DD_Rate", Buff)

            If rdd.IsProcessed Then
                Buff = "Yes"
            Else
                Buff = "No"
            End If
            DDcX.SetAttribute("DD_IsProcessed", Buff)

            PageX.AppendChild(DDcX)

            ' A direct deposit takes five body heights, and the same five is used for the room
            ' check.
            Position += Layout.BodyHeight * 5

            If Position + Layout.BodyHeight * 5 > Layout.BreakPosition Then
                ReportDataX.AppendChild(PageX)
                BottomBorder = True
            End If

            Y += 1
        Next

        ' A page closed by the last break test is already in ReportData. Only a page that is still
        ' open is appended here.
        If Not BottomBorder Then
            ReportDataX.AppendChild(PageX)
        End If

        Document.DocumentElement.AppendChild(ReportDataX)

        ' PageIndex is at least 1 here, because page 1 always exists.
        LastPage2 = PageIndex
        If LastPage2 = 0 Then LastPage2 = 1

    End Sub

End Class
End Namespace
