Option Explicit On
Option Strict On

Imports System.Drawing.Printing

Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
    ''' <summary>
    ''' Fills the WI UC-101 quarterly form from payroll wage data plus adjustment amounts kept in
    ''' the report settings.
    ''' </summary>
    Friend Class WisconsinUcReport
        Inherits WageListReportBase

        '///////////////////////////////////////////////////////////////////////////////////////////////
#Region " Report Definition Information "

        ''' <summary>
        ''' These are shared so the shared functions below can give the title, permission and code
        ''' without building a report.
        ''' </summary>
        Private Shared moRT As String = "WI UC-101 Employer Quarterly Tax and Wage Detail Reports"
        Private Shared moRP As cEnum.UserPermission = cEnum.UserPermission.Canned_Gov_State
        Private Shared moRF As String = "RpTX_WI_UC101"

        Public Sub New()
            MyBase.New()

            'Define Report
            Identifier2 = cEnum.RpIdentifier.RpTX_WI_UC101
            ReportTitle = moRT
            State2 = "WI"
            HelpTopic = moRF
            IsForm = True
            ' This permission result also gates Run and RunWithOptions. Without it they reset the
            ' report instead of building it.
            CanChangeLayout = AppState.Session.Permissions.Checked(moRP)
            AllowableDates2 = cEnum.RpAllowableDates.AllowEndingDate
            DefaultDates2 = cEnum.RpDefaultDates.EndingDate
            IsFiltered = True
            IsSorted = True
            IsBusy = True

            'The number of employee lines on the first and the following pages
            FirstPageEmployeeLimit = 23
            ' Both limits are 23, so the first page and every following page hold the same number
            ' of employee lines.
            OtherPageEmployeeLimit = 23

            Me.ApplyPrinterSettings(True, False, "**", 0)

        End Sub

        Public Shared Function GetReportTitle() As String
            Return moRT
        End Function
        Public Shared Function HasPermission() As Boolean
            Return CBool(AppState.Session.Permissions.Checked(moRP))
        End Function
        Public Shared Function GetReportCode() As String
            Return moRF
        End Function

#End Region

        ''' <summary>
        ''' The setup form opens only when the date prompt returns OK. Its result is not checked and
        ''' totals are not recalculated here.
        ''' </summary>
        Public Sub OpenSetup()
            Dim oForm As frmRxTX_XX_Setup
            'Display any Selection Questions
            If Me.PromptDates("") = Windows.Forms.DialogResult.OK Then
                oForm = New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
                oForm.ShowDialog()
                oForm.Dispose()
            End If
        End Sub

        ''' <summary>
        ''' Recalculates totals on the document already built, so BuildReportData must have run
        ''' first or the UIData lookups return Nothing.
        ''' </summary>
        Private Sub mpClickSetup() Handles bf_Display.ClickSetup
            Dim oForm As frmRxTX_XX_Setup

            oForm = New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
            If oForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                UpdateTotals()
                Me.ShowDisplayWindow(False)
            End If
            oForm.Dispose()

        End Sub

        ''' <summary>
        ''' If the date prompt is cancelled, the current form is popped off the stack rather than
        ''' showing an empty report.
        ''' </summary>
        Public Sub Run()
            If Not CanChangeLayout Then
                'User is not authorized for this report
                ResetReport()
                Me.ShowDisplayWindow(True)
            Else
                'Display any Selection Questions
                If Me.PromptDates("") = Windows.Forms.DialogResult.OK Then
                    'Start processing report...
                    BuildReportData()
                    Me.ShowDisplayWindow(True)
                Else
                    'Return to the previous form
                    AppState.Session.FormStack.Pop()
                End If
            End If

        End Sub

        Public Sub RunWithOptions(ByVal dDateBegin As System.DateTime, _
                                  ByVal dDateEnd As System.DateTime, _
                                  ByVal sFrequency As String, _
                                  ByVal oPrinter As PrinterSettings, _
                                  ByVal bSave As Boolean)

            If Not CanChangeLayout Then
                'User is not authorized for this report
                ResetReport()
            Else
                'Initialize the report based on user entered information
                Me.SetDatesAndPrinter(dDateBegin, dDateEnd, sFrequency, oPrinter)
                BuildReportData()
            End If

            ' Save or print runs after both branches, so an unauthorized call still outputs the
            ' reset report.
            If bSave Then
                SaveReport()
            Else
                PrintReport()
            End If

        End Sub

        ''' <summary>
        ''' Order matters here. The Company and UIData nodes made by AppendCompanyElement and
        ''' AddUiData must exist before the lookups below append to them, or AppendChild is called
        ''' on Nothing.
        ''' </summary>
        Public Sub BuildReportData()
            Dim oPage As Xml.XmlElement
            Dim oElem As Xml.XmlElement

            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

            AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

            'Start setting up the XML output file
            LoadEmployees()
            BuildReportXml()
            AddTaxStateElement()
            WriteLayoutXml()
            Me.AddOutputTypes(True, True, False)

            'Run section processing functions
            AppendCompanyElement()
            AppendPreparerElement()
            AppendSignatoryElement()
            AddReportPeriod()
            AddEmployeeCounts()
            AddUiData()

            'Insert the phone number here or after Header is processed
            oElem = Document.CreateElement("Telephone")
            ' If the telephone setting is unset, the element is written empty.
            oElem.InnerText = AppState.Session.Co.GetSetting("Contact", "Telephone", "").Trim
            Document.SelectSingleNode("//Company").AppendChild(oElem)

            ' Created empty so UpdateTotals has a node to write the account number into.
            oElem = Document.CreateElement("StateAccountUI_2")
            oElem.InnerText = ""
            Document.SelectSingleNode("//Company").AppendChild(oElem)

            ' These placeholders must exist before UpdateTotals runs, because it only sets
            ' InnerText on existing nodes.
            oElem = Document.CreateElement("UI_Balance") 'Value entered in excel field
            oElem.InnerText = "0.00"
            Document.SelectSingleNode("//UIData").AppendChild(oElem)

            oElem = Document.CreateElement("UI_Interest") 'Value entered in excel field
            oElem.InnerText = "0.00"
            Document.SelectSingleNode("//UIData").AppendChild(oElem)

            oElem = Document.CreateElement("UI_Penalty") 'Value entered in excel field
            oElem.InnerText = "0.00"
            Document.SelectSingleNode("//UIData").AppendChild(oElem)

            oElem = Document.CreateElement("UI_EFTPayment") 'Value entered in excel field
            oElem.InnerText = "0.00"
            Document.SelectSingleNode("//UIData").AppendChild(oElem)

            oElem = Document.CreateElement("UI_Credit") 'Value entered in excel field
            oElem.InnerText = "0.00"
            Document.SelectSingleNode("//UIData").AppendChild(oElem)

            oElem = Document.CreateElement("UI_TotalDue") 'Does not seem to be used on form
            oElem.InnerText = "0.00"
            Document.SelectSingleNode("//UIData").AppendChild(oElem)

            oElem = Document.CreateElement("UI_Enclosed") 'Does not seem to be used on form
            oElem.InnerText = ""
            Document.SelectSingleNode("//UIData").AppendChild(oElem)

            'Create a new page node
            oPage = Document.CreateElement("Page")
            ' Page 1 is added here as the Primary page before the wage list pages are written.
            oPage.SetAttribute("Number", "1")
            'Add a page type node
            oElem = Document.CreateElement("PageType")
            oElem.InnerText = "Primary"
            oPage.AppendChild(oElem)
            'Add the page node
            Document.DocumentElement.AppendChild(oPage)

            'Process wage information that will be printed on the form
            Me.WriteWageListPages(2)

            'Get the Last Page info so we can determine logic later in the excel file.
            'We need to know where in the detail we ran out of lines.
            LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

            'Calculate UI_TotalDue and the state account number
            'with data obtained earlier and added to XML
            UpdateTotals()

        End Sub

        ''' <summary>
        ''' Credit is the only adjustment subtracted; every other amount is added to tax due. For
        ''' example, tax due 1000.00, balance 50.00, interest 5.00, penalty 10.00 and credit 25.00
        ''' give 1040.00 when the other settings are 0.00. Each call overwrites the nodes, so repeat
        ''' calls from the setup form do not accumulate.
        ''' </summary>
        Public Sub UpdateTotals()
            'Tax Totals Calculations

            Dim dAmount As Decimal
            ' Amounts are summed unrounded; only the text written to the XML is formatted to two
            ' places.
            Dim cSubtotal As Decimal

            'Add up tax due amount (requires processing of tax data first)
            cSubtotal = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

            '******************************************************************
            'Adjustments from Settings input
            '******************************************************************
            dAmount = CDec(ReadSetting("Balance", "0.00"))
            ' Each amount is parsed with CDec, so setting text that is not numeric throws here.
            cSubtotal += dAmount
            Document.SelectSingleNode("//UIData/UI_Balance").InnerText = Format(dAmount, "0.00")

            dAmount = CDec(ReadSetting("Interest", "0.00"))
            cSubtotal += dAmount
            Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(dAmount, "0.00")

            dAmount = CDec(ReadSetting("Penalty", "0.00"))
            cSubtotal += dAmount
            Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(dAmount, "0.00")

            dAmount = CDec(ReadSetting("EFTPayments", "0.00"))
            cSubtotal += dAmount
            Document.SelectSingleNode("//UIData/UI_EFTPayment").InnerText = Format(dAmount, "0.00")

            dAmount = CDec(ReadSetting("Credit", "0.00"))
            cSubtotal -= dAmount
            Document.SelectSingleNode("//UIData/UI_Credit").InnerText = Format(dAmount, "0.00")

            'Line 20
            Document.SelectSingleNode("//UIData/UI_Enclosed").InnerText = Format(CDec(ReadSetting("AmtEnclosed", "0.00")), "0.00")

            'Used for weird report totals calculations
            Document.SelectSingleNode("//UIData/UI_TotalDue").InnerText = Format(cSubtotal, "0.00")

            'Add account number to data
            Document.SelectSingleNode("//Company/StateAccountUI_2").InnerText = ReadSetting(cEnum.RpIdentifier.RpTX_WI_UC101, State2, 0, 6, "AccountNumber", "")

        End Sub

    End Class

End Namespace
