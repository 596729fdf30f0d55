Imports RenbeTix.frmRxDisplay
Imports RenbeTix.Support.cEnum
Imports System.Xml

Namespace Reports
''' <summary>
''' This class builds the XML for the annual return from company-year totals and setup values,
''' optionally adding Schedule A and a voucher.
''' </summary>
Friend Class Form945Report
    Inherits ReturnXmlBuilder

    Private Shared ReportName As String = "Form 945 Annual Return of Withheld Federal Income Tax"
    Private Shared UserPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.RpTX_US_945
    Private Shared ReportDb As String = "RpTX1099_Form945"

    Friend Sub New()
        MyBase.New()
        Identifier2 = RpIdentifier.TX_US_945
        ReportTitle = ReportName
        HelpTopic = ReportDb
        IsForm = True
        CanChangeLayout = HasPermission()
        DateStart2 = RenbeTix.Support.cGen.FirstDateOfQuarter(0)
        DateEnd2 = RenbeTix.Support.cGen.LastDateOfQuarter(3)
        ApplyPrinterSettings(True, False, "**", 0)
    End Sub
    Private q945 As Form945DataType 'User data for this report
    Private mnyPriorAdj As Decimal 'Save prior tax adjustments
    Private mnyDayDep(,) As Decimal 'Daily collection of deposits
    Private mnyEditDayDep(,) As Decimal 'Daily deposits with edits
    Private mnyMonDep() As Decimal 'Monthly total deposits
    Private mnyEditMonDep() As Decimal 'Monthly total deposits with edits
    Private mnyTotalDep As Decimal 'Total annual deposits
    Private mnyEditAnnDep As Decimal 'Total annual deposits with edits


    'Get report name
    Friend Shared Function GetTitle() As String
        Return ReportName
    End Function

    'Check permission to run this module
    Friend Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(UserPermission)
    End Function

    'Get report DB name
    Friend Shared Function GetIdentifier() As String
        Return ReportDb
    End Function

    'Open the module's setup window
    Public Sub ShowSetup()
        Dim f945 As New RenbeTix.frmRxTX_US_945_Setup
        f945.ShowDialog()
        f945.Dispose()
    End Sub

    'Run setup when user clicks within the display window
    Private Sub SetupClicked() Handles bf_Display.ClickSetup
        Dim f945 As New RenbeTix.frmRxTX_US_945_Setup
        If f945.ShowDialog = Windows.Forms.DialogResult.OK Then
            'Setup completed so generate report
            BuildXmlReport()
            ShowDisplayWindow(False)
        End If
        f945.Dispose()
    End Sub

    'Generate the report
    Friend Sub BuildReport()
        ' When the layout cannot be changed, default data is shown instead of computed totals.
        If Not CanChangeLayout Then
            'Prepare default data
            ResetReport()
            ShowDisplayWindow(True)
        Else
            'Get data for this report
            ComputeTotals()
            BuildXmlReport()
            ShowDisplayWindow(True)
        End If
    End Sub

    'Generate the report for preview or direct printing
    Friend Sub PrintOrPreview(ByVal pd As Printing.PrinterSettings, ByVal bToPreview As Boolean)
        If Not CanChangeLayout Then
            'Prepare default data
            ResetReport()
        Else
            'Get data for this report
            SetDatesAndPrinter(DateStart2, DateEnd2, "2009", pd)
            ComputeTotals()
            BuildXmlReport()
        End If

        If bToPreview Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    Friend Sub PrintPage(ByVal iFirstPrintPage As Integer, ByVal fFirstAnchorY As Single, ByVal fLastAnchorY As Single, ByVal iPrinted As Integer, ByVal iCopies As Integer)
        EmptyHook()
        min = True
        CurrentPage = iFirstPrintPage
        OffsetX2 = fFirstAnchorY
        LineSpacing = fLastAnchorY
        ZoomPercent = iPrinted
        StartPage = 4
        Document2.PrinterSettings.Copies = CShort(iCopies)
        Document2.Print()
    End Sub

    'Rebuild report content and show it
    Friend Sub RebuildAndRefresh()
        BuildXmlReport()
        ShowDisplayWindow(True)
    End Sub

    'Get User data for regular report
    Friend Sub ComputeTotals()
        ' ReDim clears the arrays on every run. Day index 0 is unused.
        ReDim mnyDayDep(11, 31)
        ReDim mnyEditDayDep(11, 31)
        ReDim mnyMonDep(11)
        ReDim mnyEditMonDep(11)
        mnyTotalDep = 0
        mnyEditAnnDep = 0
        mnyPriorAdj = 0
        q945.IncomeTaxWithheld = 0
        q945.BackupTaxWithheld = 0

        'Get totals for the company year
        Dim p As AddupCalculator.PaAddupType = AddupCalculator.BuildPayTotals(CDate("1/1/" & AppState.Program.Year), New Date(CInt(AppState.Program.Year), 12, 31), True)

        'Federal Income Tax Withheld
        For m As Integer = 0 To p.TaxData.GetUpperBound(0)
            ' Withholding from the 941, W-2 and 941TXC anchors is regular income tax. The 1099-R
            ' anchor is counted as backup withholding, and other anchors are ignored.
            Select Case p.TaxData(m).Anchor
                Case TaxAnchor.USForm941, TaxAnchor.USFormW2, TaxAnchor.USForm941TXC
                    q945.IncomeTaxWithheld += p.TaxData(m).Amount
                Case TaxAnchor.USForm1099R
                    q945.BackupTaxWithheld += p.TaxData(m).Amount
            End Select
        Next
        'Daily and monthly liabilities as entered, before adjustments
        For m As Integer = 0 To 11
            For d As Integer = 1 To 31
                mnyDayDep(m, d) = p.Daily945(m, d)
                mnyMonDep(m) += p.Daily945(m, d)
                mnyTotalDep += p.Daily945(m, d)
            Next
        Next
        'Edited monthly liabilities start from the original ones
        For m As Integer = 0 To 11
            ' The edited copies start equal to the originals so that adjustments applied while
            ' building the report leave the entered amounts unchanged.
            mnyEditMonDep(m) = mnyMonDep(m)
            'Edited daily liabilities start from the original ones
            For d As Integer = 1 To 31
                mnyEditDayDep(m, d) = mnyDayDep(m, d)
            Next
        Next
        'Edited annual liability
        mnyEditAnnDep = mnyTotalDep
        'Total deposits for the year
        AppState.Session.Co.Cmd.CommandText = "SELECT SUM(aPmt.ApplyAmount) AS Total" _
        & " FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" _
        & " WHERE aPmt.Status = " & EnumPa.CashDisbFromTaxOnly _
        & " AND aCoDpo.Anchor = " & TaxAnchor.USForm945
        ' SUM returns NULL when no matching payments exist, so deposits default to zero.
        If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
            q945.TotalDeposits = 0
        Else
            q945.TotalDeposits = CDec(AppState.Session.Co.Cmd.ExecuteScalar)
        End If
    End Sub

    'Generate the report
    Friend Sub BuildXmlReport()
        Cursor.Current = Cursors.WaitCursor

        'Start the document count at one
        LastPage2 = 1

        'Adjustments to taxes from setup
        q945.AdjustmentsToTaxes = CDec(ReadSetting("Adjustment", "0"))
        If q945.AdjustmentsToTaxes <> 0 Then
            Dim d As Date = CDate(ReadSetting("Adjustment Date", CStr(#1/1/1753#)))
            ' The 1/1/1753 default means no date was set, so the adjustment falls on the first day
            ' of the company year.
            If d = #1/1/1753# Then d = "1/1/" & AppState.Program.Year
            ' Only the change since the last build is applied, because the edited arrays keep
            ' earlier adjustments when the report is rebuilt without ComputeTotals.
            ' For example, a prior adjustment of 100 and a new one of 150 adds 50 on the
            ' adjustment date.
            Dim nAdjAdd As Decimal = q945.AdjustmentsToTaxes - mnyPriorAdj

            'An increase is added on the date indicated by the user
            If q945.AdjustmentsToTaxes > 0 Then
                ' Months are indexed 0 to 11 and days 1 to 31, so the month is shifted down by one
                ' and day index 0 is never used.
                mnyEditDayDep(d.Month - 1, d.Day) += nAdjAdd
                mnyEditMonDep(d.Month - 1) += nAdjAdd
                mnyEditAnnDep += nAdjAdd
            Else
                'A decrease reduces the liabilities from the adjustment date on until it is used up
                Dim nAdjRem As Decimal = -nAdjAdd
                Dim iStartDay As Integer
                Dim iFirstMonth As Integer = d.Month - 1
                For iMonth As Integer = iFirstMonth To 11
                    If iMonth = iFirstMonth Then
                        iStartDay = d.Day
                    Else
                        iStartDay = 1
                    End If

                    For iDay As Integer = iStartDay To 31
                        If mnyEditDayDep(iMonth, iDay) > 0 Then
                            If mnyEditDayDep(iMonth, iDay) > nAdjRem Then
                                'this day covers the remaining adjustment
                                mnyEditDayDep(iMonth, iDay) -= nAdjRem
                                mnyEditMonDep(iMonth) -= nAdjRem
                                mnyEditAnnDep -= nAdjRem
                                nAdjRem = 0
                            Else
                                'adjustment covers this entire day, so remove day/month/ann
                                mnyEditMonDep(iMonth) -= mnyEditDayDep(iMonth, iDay)
                                mnyEditAnnDep -= mnyEditDayDep(iMonth, iDay)
                                nAdjRem -= mnyEditDayDep(iMonth, iDay)
                                mnyEditDayDep(iMonth, iDay) = 0
                            End If
                        End If
                    Next
                Next
            End If
        End If

        'Total Taxes for the year
        q945.TotalTaxes = q945.IncomeTaxWithheld + q945.BackupTaxWithheld
        ' The adjustment may be negative, which lowers total taxes.
        q945.TotalTaxes += q945.AdjustmentsToTaxes

        'Balance Due or Overpayment
        Dim nBalance As Decimal = q945.TotalTaxes - q945.TotalDeposits
        ' A zero balance gives no balance due and no overpayment.
        If nBalance >= 0 Then
            q945.BalanceDue = nBalance
            q945.Overpayment = 0
        Else
            q945.BalanceDue = 0
            q945.Overpayment = -nBalance
        End If

        BuildReportXml()
        AddOutputTypes(True, True, True)

        'Schedule A Page Count..
        Dim xal945A As XmlElement = Document.CreateElement("Include945A")
        xal945A.InnerText = CStr(False)
        Document.DocumentElement.AppendChild(xal945A)
        'Voucher Page Count..
        Dim blnAddPageCount945Voucher As Boolean
        If CBool(ReadDefaultSetting(RpIdentifier.TX_US_945, "Include Voucher", CStr(False))) Then
            'increment report document count
            blnAddPageCount945Voucher = True
            ' The voucher counts as one more document on top of the main form counted at the
            ' start.
            LastPage2 += 1
        Else
            'don't increment report document count
            blnAddPageCount945Voucher = False
        End If
        Dim xal945Voucher As XmlElement = Document.CreateElement("IncludeVoucher")
        xal945Voucher.InnerText = CStr(blnAddPageCount945Voucher)
        'Fill-in option
        xal945Voucher.SetAttribute("FillIn", ReadDefaultSetting(RpIdentifier.TX_US_945, "Fill-in Voucher", CStr(False)))
        'Balance due option
        xal945Voucher.SetAttribute("Balance", ReadDefaultSetting(RpIdentifier.TX_US_945, "Balance on Voucher", CStr(False)))
        Document.DocumentElement.AppendChild(xal945Voucher)

        WriteLayoutXml()

        'Page count for report
        AddPageCount()

        '**************************************
        'Define:: ReportData..
        '**************************************
        Dim rReportData As XmlElement = Document.CreateElement("ReportData")
        Dim rLocation As XmlElement = Document.CreateElement("ContentLocation")
        rLocation.InnerText = "999999RetData20020617T093101"
        rReportData.AppendChild(rLocation)
        ' ReportData must be in the document before AddDocument and AddScheduleA, which append to
        ' it through SelectSingleNode.
        Document.DocumentElement.AppendChild(rReportData)

        AppendReturnHeader()

        '*************************
        'Add Document IRS945..
        '*************************
        AddDocument()

        'Save the adjustment for the next run
        mnyPriorAdj = q945.AdjustmentsToTaxes

    End Sub

    'Page count for report
    Private Sub AddPageCount()
        Dim r As XmlElement

        'Add 1st page to XML file..
        r = Document.CreateElement("Page")
        r.SetAttribute("Number", "1")
        Dim r_Child As XmlElement = Document.CreateElement("PageType")
        r_Child.InnerText = "Primary"
        r.AppendChild(r_Child)
        Document.DocumentElement.AppendChild(r)

        'Add 2nd page to XML file..
        r = Document.CreateElement("Page")
        r.SetAttribute("Number", "2")
        r_Child = Document.CreateElement("PageType")
        r_Child.InnerText = "APage1"
        r.AppendChild(r_Child)
        Document.DocumentElement.AppendChild(r)

        'Add 3rd page to XML file..
        r = Document.CreateElement("Page")
        r.SetAttribute("Number", "3")
        r_Child = Document.CreateElement("PageType")
        r_Child.InnerText = "APage2"
        r.AppendChild(r_Child)
        Document.DocumentElement.AppendChild(r)

        'Add 4th page to XML file..
        r = Document.CreateElement("Page")
        r.SetAttribute("Number", "4")
        r_Child = Document.CreateElement("PageType")
        r_Child.InnerText = "Voucher"
        r.AppendChild(r_Child)
        Document.DocumentElement.AppendChild(r)
    End Sub

    Friend Sub EmptyHook()
    End Sub

    'Generate the XML document
    Private Sub AddDocument()
        'Define Main Document XML response
        Dim rDocument As XmlElement = Document.CreateElement("IRS945")
        rDocument.SetAttribute("documentId", "2RetDID")

        Dim r As XmlElement = Document.CreateElement("StateCode")
        Dim StateCode As String = ReadDefaultSetting("State Code", "")
        ' The state code is left blank when it matches the company's own address state.
        If StateCode = AppState.Session.Co.Address.State Then StateCode = ""

        r.InnerText = StateCode
        rDocument.AppendChild(r)

        'No Future
        r = Document.CreateElement("NoFuture")
        If CBool(ReadSetting("No Future", CStr(False))) Then
            r.InnerText = "X"
        Else
            r.InnerText = ""
        End If
        rDocument.AppendChild(r)

        'Final date
        r = Document.CreateElement("FinalDate")
        ' A final date is written only when No Future is checked, and the unset 1/1/1753 default
        ' is written as blank.
        If CBool(ReadSetting("No Future", CStr(False))) Then
            Dim d As Date = CDate(ReadSetting(RpIdentifier.TX_US_945, "**", 0, 5, "Final Date", CStr(#1/1/1753#)))
            If d = #1/1/1753# Then
                r.InnerText = ""
            Else
                r.InnerText = ReadSetting(RpIdentifier.TX_US_945, "**", 0, 5, "Final Date", CStr(#1/1/1753#))
            End If
        Else
            r.InnerText = ""
        End If
        rDocument.AppendChild(r)

        'Check if Different from Address listed before
        r = Document.CreateElement("DifferentAddress")
        If CBool(ReadSetting("Different Address", CStr(False))) Then
            r.InnerText = "X"
        Else
            r.InnerText = ""
        End If
        rDocument.AppendChild(r)

        'Federal Income Tax Withheld
        r = Document.CreateElement("IncomeTaxWithheld")
        r.InnerText = Format(q945.IncomeTaxWithheld, "0.00")
        rDocument.AppendChild(r)
        'Backup Federal Income Tax Withheld
        r = Document.CreateElement("BackupTaxWithheld")
        r.InnerText = Format(q945.BackupTaxWithheld, "0.00")
        rDocument.AppendChild(r)

        'Adjustments to taxes
        r = Document.CreateElement("AdjustmentsToTaxes")

        ' Negative adjustments are shown in parentheses.
        r.InnerText = Format(q945.AdjustmentsToTaxes, "0.00;(0.00)")
        rDocument.AppendChild(r)

        'Total Taxes for the year
        r = Document.CreateElement("TotalTaxes")
        r.InnerText = Format(q945.TotalTaxes, "0.00")
        rDocument.AppendChild(r)

        'Total deposits for the year
        r = Document.CreateElement("TotalDeposits")
        r.InnerText = Format(q945.TotalDeposits, "0.00")
        rDocument.AppendChild(r)

        'Balance Due or Overpayment
        r = Document.CreateElement("BalanceDue")
        r.InnerText = Format(q945.BalanceDue, "0.00")
        rDocument.AppendChild(r)
        r = Document.CreateElement("Overpayment")
        If q945.Overpayment > 0 Then
            ' Only the exact text "Apply to Next Return" selects Next. Any other value is treated
            ' as Refund.
            If ReadDefaultSetting("Overpayment Option", "Refund") = "Apply to Next Return" Then
                r.SetAttribute("Option", "Next")
            Else
                r.SetAttribute("Option", "Refund")
            End If
            r.InnerText = Format(q945.Overpayment, "0.00")
        Else
            r.SetAttribute("Option", "None")
            r.InnerText = ""
        End If
        rDocument.AppendChild(r)

        'Filer by amount owed
        r = Document.CreateElement("FilerOption")
        ' Below 2500 in total taxes, no deposit schedule is reported. At or above it, the deposit
        ' schedule setting picks monthly totals on this form or the daily Schedule A pages.
        If q945.TotalTaxes >= 2500 Then
            If ReadDefaultSetting("Deposit Schedule", "Monthly") = "Semiweekly" Then
                r.InnerText = "Semiweekly"
            Else
                r.InnerText = "Monthly"
            End If
        Else
            r.InnerText = "None"
        End If
        rDocument.AppendChild(r)

        'Do we have to include the schedule A pages?
        Dim bInclChildReports As Boolean
        bInclChildReports = False
        If q945.TotalTaxes >= 2500 Then
            If ReadDefaultSetting("Deposit Schedule", "Monthly") = "Semiweekly" Then
                bInclChildReports = True
            Else
                'Monthly totals
                For m As Integer = 0 To 11
                    r = Document.CreateElement("Month" & m + 1 & "Liability")
                    r.InnerText = Format(mnyEditMonDep(m), "0.00")
                    rDocument.AppendChild(r)
                Next
                'total annual deposits with adjustment
                r = Document.CreateElement("TotalLiability")
                r.InnerText = Format(mnyEditAnnDep, "0.00")
                rDocument.AppendChild(r)
            End If
        End If
        Document.SelectSingleNode("//ReportData").AppendChild(rDocument)

        If bInclChildReports Then
            'make Schedule A
            '##########################################################################################################################################################
            AddScheduleA()
            'Add to the Counter..
            '############################
            'all of the Schedule A pages
            LastPage2 += 2
        End If
    End Sub

    'Generate Schedule A page
    Private Sub AddScheduleA()
        Dim bData As Boolean
        Dim rDocument As XmlElement = Document.CreateElement("IRS945A")
        rDocument.SetAttribute("documentId", "3RetDID")

        'Monthly Tax Liability
        For m As Integer = 0 To 11
            Dim r As XmlElement
            bData = False
            For dt As Integer = 1 To 31
                ' A month's daily list is written only when at least one day is nonzero. The
                ' monthly total is always written, even when it is zero.
                If mnyEditDayDep(m, dt) <> 0 Then
                    'There is data for at least one day of this month, so print it all
                    bData = True
                    Exit For
                End If
            Next
            If bData Then
                r = Document.CreateElement("Month" & m + 1 & "Liabilities")
                For dt As Integer = 1 To 31
                    ' Comparing a Decimal with Nothing compares it with zero, so days with no
                    ' liability are left out of the list.
                    If mnyEditDayDep(m, dt) = Nothing Then
                        Continue For
                    End If
                    Dim r1 As XmlElement = Document.CreateElement("LiabilityAmount")
                    r1.SetAttribute("liabilityDay", CStr(dt))
                    ' An explicit sign is written, because decreasing adjustments can leave
                    ' negative amounts.
                    r1.InnerText = Format(mnyEditDayDep(m, dt), "+0.00;-0.00")
                    r.AppendChild(r1)
                Next dt
                rDocument.AppendChild(r)
            End If
            'Monthly total
            Dim r2 As XmlElement = Document.CreateElement("TotalMonth" & m + 1 & "Liability")
            r2.InnerText = Format(mnyEditMonDep(m), "+0.00;-0.00")
            rDocument.AppendChild(r2)
        Next m
        'Total annual liability..
        Dim rAnnual As XmlElement = Document.CreateElement("TotalAnnualLiability")
        rAnnual.InnerText = Format(mnyEditAnnDep, "+0.00;-0.00")
        rDocument.AppendChild(rAnnual)
        'Add to document.
        Document.SelectSingleNode("//ReportData").AppendChild(rDocument)

        'Turn on the Schedule A switch
        Document.SelectSingleNode("//Include945A").InnerText = CStr(True)
    End Sub

    'Form data
    Friend Structure Form945DataType
        'Federal Income Tax Withheld
        Public IncomeTaxWithheld As Decimal

        'Backup Federal Income Tax Withheld
        Public BackupTaxWithheld As Decimal

        'Adjustments to taxes
        Public AdjustmentsToTaxes As Decimal

        'Total Taxes for the year
        Public TotalTaxes As Decimal

        'Total deposits for the year
        Public TotalDeposits As Decimal

        'Balance due when total taxes are more than total deposits
        Public BalanceDue As Decimal

        'Overpayment when total deposits are more than total taxes
        Public Overpayment As Decimal
    End Structure

End Class
End Namespace
