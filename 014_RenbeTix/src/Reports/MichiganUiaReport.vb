' Builds the Michigan UIA 1020/1017 quarterly tax and wage detail report on top of
' WageListReportBase. The constructor sets the report's identity, its date choices, 20 employees
' per page and the body font. RunMiReport (interactive) and PrintMiReport (dates passed in) both
' call BuildMiReport, which assembles the XML Document through base-class steps and then adds the
' Michigan due date and UI nodes. The balance and enclosed amounts the user enters are stored as
' settings. UpdateMiBalances copies them into the document at the end of each build and again
' after the setup dialog closes with OK, so it needs the nodes the build creates.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Friend Class MichiganUiaReport
  Inherits WageListReportBase

#Region " Report Properties "
  ' The [public properties] of this class identify the report 
  '   to the rest of the application. 
  Private Shared _RpTitle As String = "MI UIA 1020/1017 Employer Quarterly Tax and Wage Detail Reports"
  Private Shared _RpPermission As cEnum.UserPermission = cEnum.UserPermission.Reports
  Private Shared _RptName As String = "RpTX_MI_UIA1020"
  Public Sub New()
    MyBase.New()

    ' Main Properties
    MyBase.Identifier2 = cEnum.RpIdentifier.TX_MI_UIA1020
    MyBase.ReportTitle = _RpTitle
    MyBase.State2 = "MI"
    MyBase.HelpTopic = _RptName
    MyBase.IsForm = True
    ' The session's Reports permission decides CanChangeLayout, and the run and print paths use it
    ' to choose between rebuilding from new dates and calling ResetReport.
    MyBase.CanChangeLayout = AppState.Session.Permissions.Checked(_RpPermission)

    ' Prompts
    MyBase.AllowableDates2 = cEnum.RpAllowableDates.QtrOnly Or cEnum.RpAllowableDates.MonthAndQtr
    MyBase.DefaultDates2 = cEnum.RpDefaultDates.QtrCur

    MyBase.IsFiltered = True
    MyBase.IsSorted = True
    MyBase.IsBusy = True

    MyBase.FirstPageEmployeeLimit = 20
    MyBase.OtherPageEmployeeLimit = 20

    MyBase.IncludeFamily = True

    MyBase.ApplyPrinterSettings(True, False, "**", 0)

    ' Setup fonts 
    With Me.Layout
      ' Courier is applied only to a default layout, so a layout the user has customised keeps its
      ' own body font.
      If .IsDefault Then
        .BodyFont = New System.Drawing.Font("Courier", 10.0!, FontStyle.Regular)
      End If
    End With
  End Sub

  Public Shared Function GetMiReportTitle() As String
    Return _RpTitle
  End Function
  Public Shared Function HasMiPermission() As Boolean
    Return AppState.Session.Permissions.Checked(_RpPermission)
  End Function
  Public Shared Function GetMiReportCode() As String
    Return _RptName
  End Function
#End Region

  Public Sub ShowMiSetup()
    ' The setup dialog opens only after the dates are confirmed, and its result is ignored here,
    ' unlike in ClickSetup.
    If Me.PromptDates("") = DialogResult.OK Then
      Dim MySetup As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")  ' it will allow the user to change some parameter values.
      MySetup.ShowDialog()
      MySetup.Dispose()
    End If

  End Sub

  Private Sub ClickSetup() Handles bf_Display.ClickSetup
    Dim MySetup As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")  ' it will allow the user to change some parameter values.

    ' On OK only the two user-entered amounts are refreshed and the window is redrawn; the payroll
    ' data is not rebuilt.
    If MySetup.ShowDialog() = DialogResult.OK Then
      UpdateMiBalances()
      Me.ShowDisplayWindow(False)
    End If
    MySetup.Dispose()
  End Sub

  Public Sub RunMiReport()
    ' user clicked button on new displayform 
    ' ask for parameters (like date)

    If CanChangeLayout = False Then
      ResetReport()
      Me.ShowDisplayWindow(True)

    Else
      If Me.PromptDates("") = DialogResult.OK Then
        BuildMiReport()
        Me.ShowDisplayWindow(True)
      Else
        ' Cancelling the date prompt pops this form off the session form stack instead of showing
        ' an empty report.
        AppState.Session.FormStack.Pop()
      End If

    End If


  End Sub

  Public Sub PrintMiReport(ByVal pStartDate As Date, ByVal pEndDate As Date, ByVal pQuarterCode As String, ByVal pPrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal pDisplayReport As Boolean)
    If CanChangeLayout = False Then
      ResetReport()
    Else
      Me.SetDatesAndPrinter(pStartDate, pEndDate, pQuarterCode, pPrinterSettings)
      BuildMiReport()
    End If

    ' pDisplayReport True saves the built report; False sends it to the printer.
    If pDisplayReport Then
      SaveReport()
    Else
      PrintReport()
    End If
  End Sub

  Public Sub BuildMiReport()
    Cursor.Current = Cursors.WaitCursor
    ' The addup totals and the employee list must be loaded before BuildReportXml creates
    ' Document, which every later step appends to.
    AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)
    LoadEmployees()
    BuildReportXml()
    Me.AddOutputTypes(True, True, False)
    AddTaxStateElement()
    WriteLayoutXml()
    AppendCompanyElement()
    AppendPreparerElement()
    AppendSignatoryElement()
    AddReportPeriod()

    Dim page As Xml.XmlElement
    Dim element As Xml.XmlElement

    ' the report is due on the 25th
    Dim dueDate As String = Document.SelectSingleNode("//ReportPeriod/DateDue").InnerText
    ' This expects DateDue text that begins with "yyyy-MM-". It keeps those eight characters and
    ' sets the day to 25, so "yyyy-MM-dd" becomes "yyyy-MM-25". DelinquentDate is then given the
    ' same value.
    dueDate = dueDate.Substring(0, 8) & "25"
    Document.SelectSingleNode("//ReportPeriod/DateDue").InnerText = dueDate
    Document.SelectSingleNode("//ReportPeriod/DelinquentDate").InnerText = dueDate

    AddEmployeeCounts()
    AddUiData()

    ' These zero placeholders go under the UIData node made by AddUiData, and UpdateMiBalances
    ' overwrites them at the end of the build.
    element = Document.CreateElement("UI_Enclosed")
    element.InnerText = "0.00"
    Document.SelectSingleNode("//UIData").AppendChild(element)

    element = Document.CreateElement("UI_Balance")
    element.InnerText = "0.00"
    Document.SelectSingleNode("//UIData").AppendChild(element)

    ' --------
    page = Document.CreateElement("Page")
    page.SetAttribute("Number", "1")
    element = Document.CreateElement("PageType")
    element.InnerText = "Primary"
    page.AppendChild(element)
    Document.DocumentElement.AppendChild(page)

    ' The single Primary page 1 is appended before the wage list pages are written.
    Me.WriteWageListPages(2)

    ' Get number of pages
    LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

    UpdateMiBalances()
  End Sub

  Public Sub UpdateMiBalances()
    Dim amt As Decimal
    ' A missing setting falls back to "0.00". The value is parsed with CDec and reformatted to two
    ' decimals, so "12.5" is stored as "12.50".
    amt = CDec(Me.ReadSetting("Balance", "0.00"))
    Document.SelectSingleNode("//UIData/UI_Balance").InnerText = Format(amt, "0.00")

    amt = CDec(Me.ReadSetting("Enclosed", "0.00"))
    Document.SelectSingleNode("//UIData/UI_Enclosed").InnerText = Format(amt, "0.00")

  End Sub

End Class
End Namespace
