' Builds the XML data document for the Connecticut UC-2/UC-5 quarterly unemployment tax and wage
' report, then hands it to the display, print or save paths inherited from WageListReportBase. Run
' and Generate build fresh data only when the layout permission is granted; otherwise they call
' ResetReport. BuildUc2Data assembles the document in a fixed order, adds a primary page and wage
' list pages, and ends with UpdateUc2Totals. UpdateUc2Totals folds the user-entered late fee,
' interest and penalty settings into the remittance amount. The setup form handler reruns it so
' that edited settings reach the display without a rebuild.
Imports System.Xml
Imports System.Xml.XPath
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen

Namespace Reports

    Friend Class CtUc2Report
        Inherits WageListReportBase

#Region " Data "

        Private Shared fsCrName As String = "CT UC2/UC5 Employer Quarterly Tax and Wage Detail Reports"
        ''' <summary>
        ''' Checked both for HasAccess and for CanChangeLayout, which decides whether Run and
        ''' Generate build fresh data.
        ''' </summary>
        Private Shared fiCrUserPermID As cEnum.UserPermission = cEnum.UserPermission.AllTxEfw
        ''' <summary>
        ''' Serves as both the help topic and the report key.
        ''' </summary>
        Private Shared fsWorkFName As String = "RpTX_CT_UC2"

#End Region

#Region " Constructor "

        Public Sub New()
            ' Constructor...

            MyBase.Identifier2 = cEnum.RpIdentifier.TxCT_UC2_UC5
            MyBase.ReportTitle = fsCrName
            MyBase.State2 = "CT"
            MyBase.HelpTopic = fsWorkFName

            MyBase.IsForm = True
            MyBase.CanChangeLayout = AppState.Session.Permissions.Checked(fiCrUserPermID)

            MyBase.AllowableDates2 = cEnum.RpAllowableDates.Quarterly
            MyBase.DefaultDates2 = cEnum.RpDefaultDates.CurrentQtr

            MyBase.IsFiltered = True
            MyBase.IsSorted = True
            MyBase.IsBusy = True
            ' Employee limits per wage list page: 20 on the first page and 24 on each later page.
            MyBase.FirstPageEmployeeLimit = 20
            MyBase.OtherPageEmployeeLimit = 24

            ' Ask the base class to carry suffix, taxable wages, address and monthly employment
            ' figures for each employee.
            MyBase.IncludeSuffix = True
            MyBase.IncludeTaxableWages = True
            MyBase.IncludeAddress = True
            MyBase.IncludeMonthlyEmployment = True

            ApplyPrinterSettings(True, False, "**", 0)
        End Sub

#End Region

#Region " Public Interface "

#Region " Shared (Static) Methods "

        Public Shared Function GetFormTitle() As String
            Return fsCrName
        End Function

        Public Shared Function HasAccess() As Boolean
            Return AppState.Session.Permissions.Checked(fiCrUserPermID)
        End Function

        Public Shared Function GetReportKey() As String
            Return fsWorkFName
        End Function
#End Region

#Region " Instance Methods "

        Public Sub EditSetup()
            ' If the user clicks [OK], then call the setup form for this report.

            If (PromptDates("") <> Windows.Forms.DialogResult.OK) Then Exit Sub
            ' Unlike CT_UCD_Setup, this method ignores the dialog result and recomputes no totals.
            Dim frmSetup As New RenbeTix.frmRxTX_XX_Setup(MyBase.Identifier2, MyBase.MaxRows, MyBase.Period, "")
            frmSetup.ShowDialog()
            frmSetup.Dispose()
        End Sub

        Private Sub CT_UCD_Setup() Handles bf_Display.ClickSetup
            ' Something occured on the disply form which reqires that we call
            ' up the setup form for this form.

            Dim frmSetup As New RenbeTix.frmRxTX_XX_Setup(MyBase.Identifier2, MyBase.MaxRows, MyBase.Period, "")
            ' On OK only the setting-driven totals are recomputed before ShowDisplayWindow(False).
            ' The employee and wage data already in the document are kept.
            If frmSetup.ShowDialog() = Windows.Forms.DialogResult.OK Then
                UpdateUc2Totals()
                ShowDisplayWindow(False)
            End If
            frmSetup.Dispose()
        End Sub

        Public Sub Run()
            ' Should be a sub, similar to setup, but bypassing the user
            ' interface.

            If Not (MyBase.CanChangeLayout) Then
                ' Users without the layout permission get ResetReport instead of a data build.
                ResetReport()
                ShowDisplayWindow(True)
            Else
                If PromptDates("") = Windows.Forms.DialogResult.OK Then
                    BuildUc2Data()
                    ShowDisplayWindow(True)
                Else
                    ' Cancelling the date prompt removes this report from the session form stack
                    ' instead of showing it.
                    AppState.Session.FormStack.Pop()
                End If
            End If
        End Sub

        Public Sub Generate(ByVal aStartDate As Date, _
                            ByVal aEndDate As Date, _
                            ByVal aFormName As String, _
                            ByVal aSettings As System.Drawing.Printing.PrinterSettings, _
                            ByVal aToDisplay As Boolean)
            ' Should contain the necessary code for this report to simply
            ' display, bypassing all user interface requirements (including
            ' the initial disply form), for a given report...thus, simply
            ' calling this method as an event handler will produce a print-
            ' out on the printer named above.

            If Not (MyBase.CanChangeLayout) Then
                ResetReport()
            Else
                ' Dates are set before the build because BuildUc2Data reads DateStart2 and
                ' DateEnd2.
                SetDatesAndPrinter(aStartDate, aEndDate, aFormName, aSettings)
                BuildUc2Data()
            End If

            ' True saves the report; False sends it to the printer.
            If (aToDisplay) Then
                SaveReport()
            Else
                PrintReport()
            End If
        End Sub

        Public Sub BuildUc2Data()
            ' Gathers the data, and populates the XMLDocument object
            ' with the required values.

            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
            ' The payroll addup for the chosen dates comes first, then employees are loaded, and
            ' then the base-class steps build the document in this fixed order.
            MyBase.AddupType = AddupCalculator.BuildPayrollAddup(MyBase.DateStart2, MyBase.DateEnd2, False, True)
            LoadEmployees()
            BuildReportXml()
            AddOutputTypes(True, True, False)
            AddTaxStateElement()
            WriteLayoutXml()
            AppendCompanyElement()
            AppendSignatoryElement()
            AddReportPeriod()
            AddEmployeeCounts()
            AddUiData()

            Dim elPage As XmlElement
            ' The four UI_* elements start as 0.00 placeholders that UpdateUc2Totals overwrites.
            ' Each //UIData lookup needs that element to exist already, or AppendChild is called
            ' on Nothing.
            Dim el As XmlElement = Document.CreateElement("UI_LateFee")
            el.InnerText = "0.00"
            Document.SelectSingleNode("//UIData").AppendChild(el)
            el = Document.CreateElement("UI_Interest")
            el.InnerText = "0.00"
            Document.SelectSingleNode("//UIData").AppendChild(el)
            el = Document.CreateElement("UI_Penalty")
            el.InnerText = "0.00"
            Document.SelectSingleNode("//UIData").AppendChild(el)
            el = Document.CreateElement("UI_Remittance")
            el.InnerText = "0.00"
            Document.SelectSingleNode("//UIData").AppendChild(el)

            ' First page
            elPage = Document.CreateElement("Page")
            ' Page 1 is the primary form page; wage list pages are numbered from 2.
            elPage.SetAttribute("Number", "1")
            el = Document.CreateElement("PageType")
            el.InnerText = "Primary"
            elPage.AppendChild(el)
            Document.DocumentElement.AppendChild(elPage)

            ' Wage list pages
            WriteWageListPages(2)
            ' The last page number is read back from the WageList/LastPage node written during the
            ' wage list pass. A missing node or non-integer text throws here.
            MyBase.LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

            UpdateUc2Totals()
        End Sub

        Public Sub UpdateUc2Totals()
            ' Used to Populate the respective Data Entry Values into the
            ' data file...

            Const scSubName As String = "UpdateUc2Totals"
            ' *********************************************************************

            Dim decUI_TaxDue As Decimal = Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText

            ' UI_TaxDue is read but never rewritten, so each call recomputes the remittance from
            ' the same base and repeated calls do not compound. Example: tax due 812.40, late fee
            ' 50, interest 3.25 and penalty 0 give a remittance of 865.65.
            Dim decUI_LateFee As Decimal = ReadSetting("Late Fee", "0")
            decUI_TaxDue += decUI_LateFee
            Document.SelectSingleNode("//UIData/UI_LateFee").InnerText = Format(decUI_LateFee, "0.00")
            Dim decUI_Interest As Decimal = ReadSetting("Interest", "0")
            decUI_TaxDue += decUI_Interest
            Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(decUI_Interest, "0.00")
            Dim decUI_Penalty As Decimal = ReadSetting("Penalty", "0")
            decUI_TaxDue += decUI_Penalty
            Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(decUI_Penalty, "0.00")
            Document.SelectSingleNode("//UIData/UI_Remittance").InnerText = Format(decUI_TaxDue, "0.00")
        End Sub
#End Region

#End Region

    End Class


End Namespace
