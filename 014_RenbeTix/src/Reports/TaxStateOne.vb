Imports System.Windows.Forms
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace Reports
''' <summary>
''' The quarterly unemployment insurance report of a state that has no form of its own (State Tax
''' Reports ▸ generic UI, RpIdentifier.TX_XX_UI, printed by cPrTX_XX_UI). CalculateUIData works out the
''' quarter's figures (UIData) from the pay records: employees on the payroll in each month, total,
''' exempt, excess and taxable wages of the state's unemployment deduction (anchor FUTA, the state),
''' the company's tax and the employees' share (anchor StateUnemployment). ShowReport turns UIData into
''' the report document and shows it. StateUnemploymentReport adds up the UIData of several
''' companies before ShowReport.
''' </summary>
Friend Class TaxStateOne
    Inherits WageListReportBase

    Friend Structure UIDataType
        Dim Month1 As Integer
        Dim Month2 As Integer
        Dim Month3 As Integer
        Dim TotalWages As Decimal
        Dim ExemptWages As Decimal
        Dim ExcessWages As Decimal
        Dim TaxableWages As Decimal
        Dim Rate As Decimal
        Dim CoTax As Decimal
        Dim EmTax As Decimal
    End Structure

    Private Shared ReadOnly TitleSuffix As String = " Quarterly Unemployment Insurance Report"
    Private Shared ReadOnly RequiredPermission As UserPermission = UserPermission.ReportsStateQuarterly
    Private Shared ReadOnly ReportCodeText As String = "RpTX_XX_UI"

    Private _uiData As UIDataType

    Friend Sub New(ByVal as_State As String)
        MyBase.New()
        Identifier2 = RpIdentifier.TX_XX_UI
        ReportTitle = GetTitle(as_State)
        State2 = as_State
        HelpTopic = ReportCodeText
        IsForm = True
        CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)
        AllowableDates2 = RpAllowableDates.PayYear_AllowQuarters
        DefaultDates2 = RpDefaultDates.LastQuarter
        IsFiltered = True
        IncludeSex = True
        IncludeMonthlyEmployment = True
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub

    Friend Shared Function GetTitle(ByVal as_State As String) As String
        Return as_State & TitleSuffix
    End Function

    Friend Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(RequiredPermission)
    End Function

    Friend Property DateStart() As Date
        Get
            Return DateStart2
        End Get
        Set(ByVal value As Date)
            DateStart2 = value
        End Set
    End Property

    Friend Property DateEnd() As Date
        Get
            Return DateEnd2
        End Get
        Set(ByVal value As Date)
            DateEnd2 = value
        End Set
    End Property

    Friend Property DateString() As String
        Get
            Return Period
        End Get
        Set(ByVal value As String)
            Period = value
        End Set
    End Property

    Friend Property UIData() As UIDataType
        Get
            Return _uiData
        End Get
        Set(ByVal value As UIDataType)
            _uiData = value
        End Set
    End Property

    Friend Sub ShowSetup()
        If PromptDates(State2) = DialogResult.OK Then
            Dim setup As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, State2)
            setup.ShowDialog()
            setup.Dispose()
        End If
    End Sub

    Friend Sub Run()
        If Not CanChangeLayout Then
            ResetReport()
            ShowDisplayWindow(True)
        ElseIf PromptDates(State2) = DialogResult.OK Then
            CalculateUIData()
            ShowReport()
        Else
            AppState.Session.FormStack.Pop()
        End If
    End Sub

    ''' <summary>Prints (or saves) the report for the given quarter without the date prompt.</summary>
    Friend Sub RunReport(ByVal dateStart As Date, ByVal dateEnd As Date, ByVal periodText As String, _
                         ByVal printerSettings As Drawing.Printing.PrinterSettings, ByVal toFile As Boolean)
        If Not CanChangeLayout Then
            ResetReport()
        Else
            SetDatesAndPrinter(dateStart, dateEnd, periodText, printerSettings)
            CalculateUIData()
            BuildDocument()
        End If
        If toFile Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    ''' <summary>Works out UIData for the state and the quarter of DateStart to DateEnd.</summary>
    Friend Sub CalculateUIData()
        Dim uiId As Integer = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.StateUI, State2)
        Dim emId As Integer = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.StateUnemployment, State2)
        Dim employee As EmItemType

        MaxRows = cGen.Quarter(DateEnd2)
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)
        LoadEmployees()

        _uiData = New UIDataType
        ' An employee counts in a month when his monthly-employment bit for it is set (as
        ' AddEmployeeCounts reads it).
        For Each employee In _employees
            If cGen.BitCheck(employee.MonthlyEmployment, MaxRows * 3 + 1) Then _uiData.Month1 += 1
            If cGen.BitCheck(employee.MonthlyEmployment, MaxRows * 3 + 2) Then _uiData.Month2 += 1
            If cGen.BitCheck(employee.MonthlyEmployment, MaxRows * 3 + 3) Then _uiData.Month3 += 1
        Next
        If uiId > 0 AndAlso uiId <= AddupType.DedData.GetUpperBound(0) Then
            With AddupType.DedData(uiId)
                _uiData.ExemptWages = .Exempt
                _uiData.TotalWages = .Subject + .Exempt
                _uiData.ExcessWages = .Subject - .Pot
                _uiData.TaxableWages = .Pot
                _uiData.Rate = .Rate
                _uiData.CoTax = .Amount
            End With
        End If
        If emId > 0 AndAlso emId <= AddupType.DedData.GetUpperBound(0) Then
            _uiData.EmTax = AddupType.DedData(emId).Amount
        End If
    End Sub

    ''' <summary>Builds the report from UIData and shows it.</summary>
    Friend Sub ShowReport()
        BuildDocument()
        ShowDisplayWindow(True)
    End Sub

    Private Sub BuildDocument()
        BuildReportXml()
        AddTaxStateElement()
        WriteLayoutXml()
        AppendCompanyElement()
        AppendPreparerElement()
        AddReportPeriod()

        Dim uiElement As Xml.XmlElement = Document.CreateElement("UIData")
        Dim page As Xml.XmlElement = Document.CreateElement("Page")
        page.SetAttribute("Number", "1")
        AddLine(uiElement, page, "Month1", "Employees, 1st month", CStr(_uiData.Month1))
        AddLine(uiElement, page, "Month2", "Employees, 2nd month", CStr(_uiData.Month2))
        AddLine(uiElement, page, "Month3", "Employees, 3rd month", CStr(_uiData.Month3))
        AddLine(uiElement, page, "TotalWages", "Total wages", Format(_uiData.TotalWages, "0.00"))
        AddLine(uiElement, page, "ExemptWages", "Exempt wages", Format(_uiData.ExemptWages, "0.00"))
        AddLine(uiElement, page, "ExcessWages", "Excess wages", Format(_uiData.ExcessWages, "0.00"))
        AddLine(uiElement, page, "TaxableWages", "Taxable wages", Format(_uiData.TaxableWages, "0.00"))
        AddLine(uiElement, page, "Rate", "Rate", Format(_uiData.Rate, "0.00####"))
        AddLine(uiElement, page, "CoTax", "Company tax", Format(_uiData.CoTax, "0.00"))
        AddLine(uiElement, page, "EmTax", "Employee tax", Format(_uiData.EmTax, "0.00"))
        AddLine(uiElement, page, "TotalTax", "Total tax due", Format(_uiData.CoTax + _uiData.EmTax, "0.00"))
        Document.DocumentElement.AppendChild(uiElement)

        Dim data As Xml.XmlElement = Document.CreateElement("ReportData")
        data.AppendChild(page)
        Document.DocumentElement.AppendChild(data)
        LastPage2 = 1
    End Sub

    ''' <summary>One figure: an element of UIData, and a row (Title, Amount) of the page.</summary>
    Private Sub AddLine(ByVal uiElement As Xml.XmlElement, ByVal page As Xml.XmlElement, ByVal name As String, ByVal title As String, ByVal value As String)
        Dim element As Xml.XmlElement = Document.CreateElement(name)
        element.InnerText = value
        uiElement.AppendChild(element)

        Dim item As Xml.XmlElement = Document.CreateElement("Item")
        element = Document.CreateElement("Title")
        element.InnerText = title
        item.AppendChild(element)
        element = Document.CreateElement("Amount")
        element.InnerText = value
        item.AppendChild(element)
        page.AppendChild(item)
    End Sub

End Class
End Namespace
